/*
 * Defines an ActiveReports section report that lists detail rows with date, source, customer,
 * journal, quantity, unit cost and total cost from the bound dataset. Rows are grouped first by
 * Type, then by Number. Each Number group footer shows quantity and total-cost subtotals, and the
 * footer of the outer group shows grand totals. Company name, title and footer text come from
 * three string parameters bound with "=param:" expressions. The page footer adds the run time.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;


namespace Palladium.Report.CS.Reports.Workshop
{
    /// <summary>
    /// Summary description for arResourceUsageDetailReport.
    /// </summary>
    public class arResourceUsageDetailReport : GrapeCity.ActiveReports.SectionReport
    {
		/// <summary>
		/// Builds every section, binding, parameter and the dataset source through
		/// InitializeComponent, so an instance is ready to run once it is given data.
		/// </summary>
		public arResourceUsageDetailReport()
        {
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

        /// <summary>
        /// Runs each time groupFooter2 is formatted. The body is empty, so the footer keeps its
        /// designer layout, which has no controls.
        /// </summary>
        private void groupFooter2_Format(object sender, EventArgs e)
        {




        }

        /// <summary>
        /// Adds no cleanup of its own and passes disposal straight to the base report.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }


        #region ActiveReports Designer generated code
        private GrapeCity.ActiveReports.SectionReportModel.PageHeader pageHeader;
        private GrapeCity.ActiveReports.SectionReportModel.Detail detail;
        private GrapeCity.ActiveReports.SectionReportModel.PageFooter pageFooter;
        private GrapeCity.ActiveReports.SectionReportModel.ReportInfo riDateTime;
        private GrapeCity.ActiveReports.SectionReportModel.Label Text2;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCompanyName;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox txtReportTitle;
        private GrapeCity.ActiveReports.SectionReportModel.ReportInfo reportInfo1;
        /// <summary>
        /// These parameters are public, so outside code can reach them. Their Key values are the
        /// names that the "=param:" bindings look up.
        /// </summary>
        public GrapeCity.ActiveReports.SectionReportModel.Parameter CoName;
        public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportFooter;
        public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportTitle;
        /// <summary>
        /// Set as the report's DataSource with DataMember "dsResourceUsageDetail", so the detail
        /// and group fields are read from that table.
        /// </summary>
        public Palladium.Report.CS.Datasets.Workshop.dsResourceUsageDetail dsResourceUsageDetail1;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label1;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label2;
        private GrapeCity.ActiveReports.SectionReportModel.Label lblCustVend;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label3;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label4;
        private GrapeCity.ActiveReports.SectionReportModel.Label lblunitCost;
        private GrapeCity.ActiveReports.SectionReportModel.Label Label6;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox Date1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox Source1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox CustVendNum;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox Journal1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox Quantity1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox UnitCost1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox Value1;
        /// <summary>
        /// This header sets no DataField and has zero height. Its footer holds SumofValue2 and
        /// textBox3, whose SummaryType is GrandTotal over this group.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader1;
        private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter1;
        /// <summary>
        /// Groups rows by Type and prints the Type value as a bold heading.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader2;
        private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter2;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox GroupNameGrouping1;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox SumofValue2;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox SumofValue1;
        /// <summary>
        /// Nested inside the Type group and keyed on Number. The SubTotal boxes in groupFooter3
        /// name it as their SummaryGroup, so their sums restart at each new Number.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader3;
        /// <summary>
        /// Joins Number, "-" and Description. For example, Number "R10" and Description "Lathe"
        /// give "R10-Lathe".
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label Text11;
        private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter3;
        private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox3;
        /// <summary>
        /// Adds up Quantity for each Number group, beside the matching total-cost subtotal.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox1;

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
		private void InitializeComponent()
		{
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arResourceUsageDetailReport));
            this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
            this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.Label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.lblCustVend = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label4 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.lblunitCost = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label6 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
            this.Date1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Source1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.CustVendNum = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Journal1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Quantity1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.UnitCost1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Value1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
            this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportTitle = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.dsResourceUsageDetail1 = new Palladium.Report.CS.Datasets.Workshop.dsResourceUsageDetail();
            this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.GroupNameGrouping1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.SumofValue2 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.groupHeader2 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.groupFooter2 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.SumofValue1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.groupHeader3 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.Text11 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.groupFooter3 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.textBox1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox3 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustVend)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblunitCost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Date1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Source1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.CustVendNum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Journal1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Quantity1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.UnitCost1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Value1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsResourceUsageDetail1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupNameGrouping1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SumofValue2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SumofValue1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text11)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.txtReportTitle,
            this.reportInfo1,
            this.Label1,
            this.Label2,
            this.lblCustVend,
            this.Label3,
            this.Label4,
            this.lblunitCost,
            this.Label6});
            this.pageHeader.Height = 0.949F;
            this.pageHeader.Name = "pageHeader";
            // 
            // txtCompanyName
            // 
            this.txtCompanyName.CanGrow = false;
            this.txtCompanyName.DataField = "=param:CoName";
            this.txtCompanyName.DistinctField = "";
            this.txtCompanyName.Height = 0.24F;
            this.txtCompanyName.Left = 0.04F;
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Style = "background-color: White; color: Black; font-size: 14.25pt; font-weight: bold; ddo" +
                "-char-set: 0";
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
            this.txtReportTitle.Left = 0.04F;
            this.txtReportTitle.Name = "txtReportTitle";
            this.txtReportTitle.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-c" +
                "har-set: 186";
            this.txtReportTitle.SummaryGroup = "";
            this.txtReportTitle.Text = "ReportTitle";
            this.txtReportTitle.Top = 0.24F;
            this.txtReportTitle.Width = 4.49F;
            // 
            // reportInfo1
            // 
            this.reportInfo1.FormatString = "Page {PageNumber} of {PageCount}";
            this.reportInfo1.Height = 0.2F;
            this.reportInfo1.Left = 6.891F;
            this.reportInfo1.Name = "reportInfo1";
            this.reportInfo1.Style = "color: Black; font-size: 8.25pt; text-align: right; ddo-char-set: 1";
            this.reportInfo1.SummaryGroup = "";
            this.reportInfo1.Top = 0F;
            this.reportInfo1.Width = 1.288F;
            // 
            // Label1
            // 
            this.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label1.Height = 0.15F;
            this.Label1.HyperLink = null;
            this.Label1.Left = 0.083F;
            this.Label1.Name = "Label1";
            this.Label1.Style = "font-size: 8pt; font-weight: bold; ddo-char-set: 1";
            this.Label1.Text = "Date";
            this.Label1.Top = 0.757F;
            this.Label1.Width = 0.864F;
            // 
            // Label2
            // 
            this.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label2.Height = 0.15F;
            this.Label2.HyperLink = null;
            this.Label2.Left = 1.009F;
            this.Label2.Name = "Label2";
            this.Label2.Style = "font-size: 8pt; font-weight: bold; ddo-char-set: 1";
            this.Label2.Text = "Job Number";
            this.Label2.Top = 0.757F;
            this.Label2.Width = 1.344F;
            // 
            // lblCustVend
            // 
            this.lblCustVend.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.lblCustVend.Height = 0.15F;
            this.lblCustVend.HyperLink = null;
            this.lblCustVend.Left = 2.436F;
            this.lblCustVend.Name = "lblCustVend";
            this.lblCustVend.Style = "font-size: 8pt; font-weight: bold";
            this.lblCustVend.Text = "Customer";
            this.lblCustVend.Top = 0.757F;
            this.lblCustVend.Width = 2.5F;
            // 
            // Label3
            // 
            this.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label3.Height = 0.15F;
            this.Label3.HyperLink = null;
            this.Label3.Left = 5.044F;
            this.Label3.Name = "Label3";
            this.Label3.Style = "font-size: 8pt; font-weight: bold; text-align: right; ddo-char-set: 1";
            this.Label3.Text = "Journal";
            this.Label3.Top = 0.757F;
            this.Label3.Width = 0.5730004F;
            // 
            // Label4
            // 
            this.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label4.Height = 0.15F;
            this.Label4.HyperLink = null;
            this.Label4.Left = 5.693F;
            this.Label4.Name = "Label4";
            this.Label4.Style = "font-size: 8pt; font-weight: bold; text-align: right; ddo-char-set: 1";
            this.Label4.Text = "Quantity";
            this.Label4.Top = 0.757F;
            this.Label4.Width = 0.6972494F;
            // 
            // lblunitCost
            // 
            this.lblunitCost.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.lblunitCost.Height = 0.15F;
            this.lblunitCost.HyperLink = null;
            this.lblunitCost.Left = 6.472F;
            this.lblunitCost.Name = "lblunitCost";
            this.lblunitCost.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.lblunitCost.Text = "Unit Cost";
            this.lblunitCost.Top = 0.757F;
            this.lblunitCost.Width = 0.7129999F;
            // 
            // Label6
            // 
            this.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label6.Height = 0.15F;
            this.Label6.HyperLink = null;
            this.Label6.Left = 7.256001F;
            this.Label6.Name = "Label6";
            this.Label6.Style = "font-size: 8pt; font-weight: bold; text-align: right; ddo-char-set: 1";
            this.Label6.Text = "Total Cost";
            this.Label6.Top = 0.757F;
            this.Label6.Width = 0.76025F;
            // 
            // detail
            // 
            this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Date1,
            this.Source1,
            this.CustVendNum,
            this.Journal1,
            this.Quantity1,
            this.UnitCost1,
            this.Value1});
            this.detail.Height = 0.157F;
            this.detail.Name = "detail";
            // 
            // Date1
            // 
            this.Date1.CanGrow = false;
            this.Date1.DataField = "JournalDate";
            this.Date1.Height = 0.15F;
            this.Date1.Left = 0.083F;
            this.Date1.Name = "Date1";
            this.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.Date1.Text = "Date";
            this.Date1.Top = 0F;
            this.Date1.Width = 0.864F;
            // 
            // Source1
            // 
            this.Source1.DataField = "Source";
            this.Source1.Height = 0.15F;
            this.Source1.Left = 1.009F;
            this.Source1.Name = "Source1";
            this.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.Source1.Text = "Source";
            this.Source1.Top = 0F;
            this.Source1.Width = 1.344F;
            // 
            // CustVendNum
            // 
            this.CustVendNum.DataField = "Customer";
            this.CustVendNum.Height = 0.15F;
            this.CustVendNum.Left = 2.436F;
            this.CustVendNum.Name = "CustVendNum";
            this.CustVendNum.Style = "background-color: White; font-size: 8pt";
            this.CustVendNum.Text = "CustVend";
            this.CustVendNum.Top = 0F;
            this.CustVendNum.Width = 2.5F;
            // 
            // Journal1
            // 
            this.Journal1.CanGrow = false;
            this.Journal1.DataField = "JournalID";
            this.Journal1.Height = 0.15F;
            this.Journal1.Left = 5.044F;
            this.Journal1.Name = "Journal1";
            this.Journal1.OutputFormat = resources.GetString("Journal1.OutputFormat");
            this.Journal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right";
            this.Journal1.Text = "Journal";
            this.Journal1.Top = 0F;
            this.Journal1.Width = 0.573F;
            // 
            // Quantity1
            // 
            this.Quantity1.DataField = "Quantity";
            this.Quantity1.Height = 0.15F;
            this.Quantity1.Left = 5.693F;
            this.Quantity1.Name = "Quantity1";
            this.Quantity1.OutputFormat = resources.GetString("Quantity1.OutputFormat");
            this.Quantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
                "space: nowrap; ddo-wrap-mode: nowrap";
            this.Quantity1.Text = "Quantity";
            this.Quantity1.Top = 0F;
            this.Quantity1.Width = 0.6973331F;
            // 
            // UnitCost1
            // 
            this.UnitCost1.DataField = "UnitCost";
            this.UnitCost1.Height = 0.15F;
            this.UnitCost1.Left = 6.472F;
            this.UnitCost1.Name = "UnitCost1";
            this.UnitCost1.OutputFormat = resources.GetString("UnitCost1.OutputFormat");
            this.UnitCost1.Style = "background-color: White; font-size: 8pt; text-align: right; white-space: nowrap; " +
                "ddo-wrap-mode: nowrap";
            this.UnitCost1.Text = "UnitCost";
            this.UnitCost1.Top = 0.007F;
            this.UnitCost1.Width = 0.7130003F;
            // 
            // Value1
            // 
            this.Value1.CanGrow = false;
            this.Value1.DataField = "TotalCost";
            this.Value1.Height = 0.15F;
            this.Value1.Left = 7.256001F;
            this.Value1.Name = "Value1";
            this.Value1.OutputFormat = resources.GetString("Value1.OutputFormat");
            this.Value1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
                "space: nowrap; ddo-wrap-mode: nowrap";
            this.Value1.Text = "Value";
            this.Value1.Top = 0F;
            this.Value1.Width = 0.7604993F;
            // 
            // pageFooter
            // 
            this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.riDateTime,
            this.Text2});
            this.pageFooter.Height = 0.1584722F;
            this.pageFooter.Name = "pageFooter";
            // 
            // riDateTime
            // 
            this.riDateTime.FormatString = "Printed On : {RunDateTime}";
            this.riDateTime.Height = 0.158F;
            this.riDateTime.Left = -2.980232E-08F;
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
            this.Text2.Left = 4.328F;
            this.Text2.Name = "Text2";
            this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" +
                "-align: right; ddo-char-set: 186";
            this.Text2.Text = "Footer";
            this.Text2.Top = 0.005F;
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
            // dsResourceUsageDetail1
            // 
            this.dsResourceUsageDetail1.DataSetName = "dsResourceUsageDetail";
            this.dsResourceUsageDetail1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // groupHeader1
            // 
            this.groupHeader1.Height = 0F;
            this.groupHeader1.Name = "groupHeader1";
            // 
            // GroupNameGrouping1
            // 
            this.GroupNameGrouping1.CanGrow = false;
            this.GroupNameGrouping1.DataField = "Type";
            this.GroupNameGrouping1.Height = 0.206F;
            this.GroupNameGrouping1.Left = 0.083F;
            this.GroupNameGrouping1.Name = "GroupNameGrouping1";
            this.GroupNameGrouping1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left";
            this.GroupNameGrouping1.Text = "GroupName Type";
            this.GroupNameGrouping1.Top = 0F;
            this.GroupNameGrouping1.Width = 7.933F;
            // 
            // groupFooter1
            // 
            this.groupFooter1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.SumofValue2,
            this.textBox3});
            this.groupFooter1.KeepTogether = true;
            this.groupFooter1.Name = "groupFooter1";
            // 
            // SumofValue2
            // 
            this.SumofValue2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.SumofValue2.CanGrow = false;
            this.SumofValue2.DataField = "TotalCost";
            this.SumofValue2.Height = 0.15F;
            this.SumofValue2.Left = 7.256001F;
            this.SumofValue2.Name = "SumofValue2";
            this.SumofValue2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
                "space: nowrap; ddo-wrap-mode: nowrap";
            this.SumofValue2.SummaryGroup = "groupHeader1";
            this.SumofValue2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.SumofValue2.Text = "Sum ({TotalCost})";
            this.SumofValue2.Top = 0.042F;
            this.SumofValue2.Width = 0.7598605F;
            // 
            // groupHeader2
            // 
            this.groupHeader2.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.GroupNameGrouping1});
            this.groupHeader2.DataField = "Type";
            this.groupHeader2.Height = 0.206F;
            this.groupHeader2.KeepTogether = true;
            this.groupHeader2.Name = "groupHeader2";
            // 
            // groupFooter2
            // 
            this.groupFooter2.Height = 0.153F;
            this.groupFooter2.KeepTogether = true;
            this.groupFooter2.Name = "groupFooter2";
            this.groupFooter2.Format += new System.EventHandler(this.groupFooter2_Format);
            // 
            // SumofValue1
            // 
            this.SumofValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.SumofValue1.CanGrow = false;
            this.SumofValue1.DataField = "TotalCost";
            this.SumofValue1.Height = 0.18F;
            this.SumofValue1.Left = 7.256001F;
            this.SumofValue1.Name = "SumofValue1";
            this.SumofValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
                "space: nowrap; ddo-wrap-mode: nowrap";
            this.SumofValue1.SummaryGroup = "groupHeader3";
            this.SumofValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.SumofValue1.Text = "Sum ({TotalCost}, {Number})";
            this.SumofValue1.Top = 0.039F;
            this.SumofValue1.Width = 0.7599998F;
            // 
            // groupHeader3
            // 
            this.groupHeader3.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Text11});
            this.groupHeader3.DataField = "Number";
            this.groupHeader3.KeepTogether = true;
            this.groupHeader3.Name = "groupHeader3";
            // 
            // Text11
            // 
            this.Text11.DataField = "=Number +\"-\"+Description ";
            this.Text11.Height = 0.1534722F;
            this.Text11.HyperLink = null;
            this.Text11.Left = 0.083F;
            this.Text11.Name = "Text11";
            this.Text11.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.Text11.Text = "{Number}\r\n - \r\n{Description}";
            this.Text11.Top = 0.021F;
            this.Text11.Width = 7.849666F;
            // 
            // groupFooter3
            // 
            this.groupFooter3.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.SumofValue1,
            this.textBox1});
            this.groupFooter3.KeepTogether = true;
            this.groupFooter3.Name = "groupFooter3";
            // 
            // textBox1
            // 
            this.textBox1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.textBox1.CanGrow = false;
            this.textBox1.DataField = "Quantity";
            this.textBox1.Height = 0.18F;
            this.textBox1.Left = 5.693F;
            this.textBox1.Name = "textBox1";
            this.textBox1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
                "space: nowrap; ddo-wrap-mode: nowrap";
            this.textBox1.SummaryGroup = "groupHeader3";
            this.textBox1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.textBox1.Text = "Sum ({TotalQty}, {Number})";
            this.textBox1.Top = 0.039F;
            this.textBox1.Width = 0.6969998F;
            // 
            // textBox3
            // 
            this.textBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.textBox3.CanGrow = false;
            this.textBox3.DataField = "Quantity";
            this.textBox3.Height = 0.15F;
            this.textBox3.Left = 5.693F;
            this.textBox3.Name = "textBox3";
            this.textBox3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
                "space: nowrap; ddo-wrap-mode: nowrap";
            this.textBox3.SummaryGroup = "groupHeader1";
            this.textBox3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.textBox3.Text = "Sum ({TotalCost})";
            this.textBox3.Top = 0.042F;
            this.textBox3.Width = 0.697F;
            // 
            // arResourceUsageDetailReport
            // 
            this.MasterReport = false;
            this.DataMember = "dsResourceUsageDetail";
            this.DataSource = this.dsResourceUsageDetail1;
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
            this.ReportTitle});
            this.PrintWidth = 8.200916F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.groupHeader2);
            this.Sections.Add(this.groupHeader3);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter3);
            this.Sections.Add(this.groupFooter2);
            this.Sections.Add(this.groupFooter1);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; f" +
                        "ont-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" +
                        "lic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustVend)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblunitCost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Date1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Source1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.CustVendNum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Journal1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Quantity1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.UnitCost1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Value1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsResourceUsageDetail1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupNameGrouping1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SumofValue2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SumofValue1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text11)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}
		#endregion
	}
}
