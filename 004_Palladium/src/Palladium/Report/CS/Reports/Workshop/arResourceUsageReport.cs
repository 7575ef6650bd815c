/*
 * Builds a landscape section report from the dsResourceUsage dataset, grouping rows by the Type
 * column and listing each row's number, description, unit cost, used quantity and amount. The page
 * header shows the CoName and ReportTitle parameters, and the page footer shows the print time and
 * the ReportFooter parameter. Each parameter defaults to an empty string.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;


namespace Palladium.Report.CS.Reports.Workshop
{
    /// <summary>
    /// Summary description for arResourceUsageReport.
    /// </summary>
    public class arResourceUsageReport : SectionReport
    {
        public arResourceUsageReport()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
        }

        private void groupHeader1_Format(object sender, EventArgs e)
        {

        }

        #region ActiveReports Designer generated code
        private PageHeader pageHeader;
        private Detail detail;
        private PageFooter pageFooter;
        private TextBox txtCompanyName;
		private ReportInfo reportInfo1;
        private TextBox txtReportTitle;
		private ReportInfo riDateTime;
        private Label Text2;
        public Parameter CoName;
        public Parameter ReportFooter;
        public Parameter ReportTitle;
	/// <summary>
	/// This dataset is the report's DataSource, and its rows produce the detail lines.
	/// </summary>
	public Datasets.Workshop.dsResourceUsage dsResourceUsage1;
		private Label Label1;
		private Label Label2;
		private Label Label5;
		private TextBox PartNumber1;
		private TextBox Description1;
		private TextBox QtyIn1;
        private Label label11;
        private TextBox usedQty;
        private GroupHeader groupHeader1;
        /// <summary>
        /// This footer holds Section1 subtotals of UsedQty, UnitCost and Amount.
        /// </summary>
        private GroupFooter Total;
        private GroupHeader groupHeader2;
        private GroupFooter groupFooter2;
        private TextBox GroupNameGrouping1;
        private TextBox SumofBalance1;
        private Label label3;
        private TextBox textBox2;
        private TextBox textBox3;
        private TextBox textBox4;

        protected override void Dispose( bool disposing )
		{
			base.Dispose(disposing);
		}

		/// <summary>
		/// Sections are added in nesting order, so groupHeader2 breaks on each change of Type
		/// inside groupHeader1.
		/// </summary>
		private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arResourceUsageReport));
            this.ReportTitle = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.dsResourceUsage1 = new Palladium.Report.CS.Datasets.Workshop.dsResourceUsage();
            this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
            this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label5 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label11 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
            this.PartNumber1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Description1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.QtyIn1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.usedQty = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox2 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
            this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.groupHeader2 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.GroupNameGrouping1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.groupFooter2 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.Total = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.SumofBalance1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox3 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox4 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label11)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PartNumber1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Description1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.QtyIn1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.usedQty)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsResourceUsage1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupNameGrouping1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SumofBalance1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.reportInfo1,
            this.txtReportTitle,
            this.Label1,
            this.Label2,
            this.Label5,
            this.label11,
            this.label3});
            this.pageHeader.Height = 0.9068334F;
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
            this.reportInfo1.Left = 6.851F;
            this.reportInfo1.Name = "reportInfo1";
            this.reportInfo1.Style = "color: Black; font-size: 8.25pt; text-align: right; ddo-char-set: 1";
            this.reportInfo1.SummaryGroup = "";
            this.reportInfo1.Top = 0F;
            this.reportInfo1.Width = 1.288F;
            // 
            // txtReportTitle
            // 
            this.txtReportTitle.DataField = "=param:ReportTitle";
            this.txtReportTitle.DistinctField = "";
            this.txtReportTitle.Height = 0.153F;
            this.txtReportTitle.Left = 0F;
            this.txtReportTitle.Name = "txtReportTitle";
            this.txtReportTitle.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-c" +
    "har-set: 186";
            this.txtReportTitle.SummaryGroup = "";
            this.txtReportTitle.Text = "ReportTitle";
            this.txtReportTitle.Top = 0.24F;
            this.txtReportTitle.Width = 4.49F;
            // 
            // Label1
            // 
            this.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label1.Height = 0.15F;
            this.Label1.HyperLink = null;
            this.Label1.Left = 0F;
            this.Label1.Name = "Label1";
            this.Label1.Style = "font-size: 8pt; font-weight: bold";
            this.Label1.Text = "Number";
            this.Label1.Top = 0.7F;
            this.Label1.Width = 1.01F;
            // 
            // Label2
            // 
            this.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label2.Height = 0.15F;
            this.Label2.HyperLink = null;
            this.Label2.Left = 1.105F;
            this.Label2.Name = "Label2";
            this.Label2.Style = "font-size: 8pt; font-weight: bold";
            this.Label2.Text = "Description";
            this.Label2.Top = 0.7F;
            this.Label2.Width = 3.842F;
            // 
            // Label5
            // 
            this.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label5.Height = 0.15F;
            this.Label5.HyperLink = null;
            this.Label5.Left = 7.09F;
            this.Label5.Name = "Label5";
            this.Label5.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wr" +
    "ap-mode: nowrap";
            this.Label5.Text = "Amount";
            this.Label5.Top = 0.7F;
            this.Label5.Width = 0.8430004F;
            // 
            // label11
            // 
            this.label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label11.Height = 0.15F;
            this.label11.HyperLink = null;
            this.label11.Left = 6.081F;
            this.label11.Name = "label11";
            this.label11.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wr" +
    "ap-mode: nowrap";
            this.label11.Text = "Used Qty";
            this.label11.Top = 0.7F;
            this.label11.Width = 0.8639998F;
            // 
            // label3
            // 
            this.label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label3.Height = 0.15F;
            this.label3.HyperLink = null;
            this.label3.Left = 5.082F;
            this.label3.Name = "label3";
            this.label3.Style = "font-size: 8pt; font-weight: bold; text-align: right; white-space: nowrap; ddo-wr" +
    "ap-mode: nowrap";
            this.label3.Text = "Unit Cost";
            this.label3.Top = 0.7F;
            this.label3.Width = 0.8330002F;
            // 
            // detail
            // 
            this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.PartNumber1,
            this.Description1,
            this.QtyIn1,
            this.usedQty,
            this.textBox2});
            this.detail.Height = 0.24F;
            this.detail.Name = "detail";
            // 
            // PartNumber1
            // 
            this.PartNumber1.DataField = "Number";
            this.PartNumber1.Height = 0.15F;
            this.PartNumber1.Left = 0F;
            this.PartNumber1.Name = "PartNumber1";
            this.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.PartNumber1.Text = "PartNumber";
            this.PartNumber1.Top = 0.04499999F;
            this.PartNumber1.Width = 1.01F;
            // 
            // Description1
            // 
            this.Description1.DataField = "Description";
            this.Description1.Height = 0.15F;
            this.Description1.Left = 1.105F;
            this.Description1.Name = "Description1";
            this.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.Description1.Text = "Description";
            this.Description1.Top = 0.045F;
            this.Description1.Width = 2.895F;
            // 
            // QtyIn1
            // 
            this.QtyIn1.DataField = "Amount";
            this.QtyIn1.DistinctField = "";
            this.QtyIn1.Height = 0.15F;
            this.QtyIn1.Left = 7.09F;
            this.QtyIn1.Name = "QtyIn1";
            this.QtyIn1.OutputFormat = resources.GetString("QtyIn1.OutputFormat");
            this.QtyIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.QtyIn1.SummaryGroup = "";
            this.QtyIn1.Text = "Amount";
            this.QtyIn1.Top = 0.045F;
            this.QtyIn1.Width = 0.8430004F;
            // 
            // usedQty
            // 
            this.usedQty.DataField = "UsedQty";
            this.usedQty.DistinctField = "";
            this.usedQty.Height = 0.15F;
            this.usedQty.Left = 6.081F;
            this.usedQty.Name = "usedQty";
            this.usedQty.OutputFormat = resources.GetString("usedQty.OutputFormat");
            this.usedQty.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.usedQty.SummaryGroup = "";
            this.usedQty.Text = "UsedQty";
            this.usedQty.Top = 0.045F;
            this.usedQty.Width = 0.8639998F;
            // 
            // textBox2
            // 
            this.textBox2.DataField = "UnitCost";
            this.textBox2.DistinctField = "";
            this.textBox2.Height = 0.15F;
            this.textBox2.Left = 5.082F;
            this.textBox2.Name = "textBox2";
            this.textBox2.OutputFormat = resources.GetString("textBox2.OutputFormat");
            this.textBox2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.textBox2.SummaryGroup = "";
            this.textBox2.Text = "UnitCost";
            this.textBox2.Top = 0.045F;
            this.textBox2.Width = 0.8329997F;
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
            this.riDateTime.Left = 0.05700001F;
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
            this.Text2.Left = 4.288F;
            this.Text2.Name = "Text2";
            this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" +
    "t-align: right; ddo-char-set: 186";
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
            // dsResourceUsage1
            // 
            this.dsResourceUsage1.DataSetName = "dsResourceUsage";
            this.dsResourceUsage1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // groupHeader1
            // 
            this.groupHeader1.Height = 0F;
            this.groupHeader1.Name = "groupHeader1";
            this.groupHeader1.Format += new System.EventHandler(this.groupHeader1_Format);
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
            // GroupNameGrouping1
            // 
            this.GroupNameGrouping1.CanGrow = false;
            this.GroupNameGrouping1.DataField = "Type";
            this.GroupNameGrouping1.Height = 0.206F;
            this.GroupNameGrouping1.Left = 0F;
            this.GroupNameGrouping1.Name = "GroupNameGrouping1";
            this.GroupNameGrouping1.Style = "background-color: White; color: Black; font-weight: bold; text-align: left";
            this.GroupNameGrouping1.Text = "GroupName Type";
            this.GroupNameGrouping1.Top = 0F;
            this.GroupNameGrouping1.Width = 7.933F;
            // 
            // groupFooter2
            // 
            this.groupFooter2.Height = 0.153F;
            this.groupFooter2.KeepTogether = true;
            this.groupFooter2.Name = "groupFooter2";
            // 
            // Total
            // 
            this.Total.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.SumofBalance1,
            this.textBox3,
            this.textBox4});
            this.Total.Name = "Total";
            // 
            // SumofBalance1
            // 
            this.SumofBalance1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.SumofBalance1.DataField = "UsedQty";
            this.SumofBalance1.DistinctField = "";
            this.SumofBalance1.Height = 0.15F;
            this.SumofBalance1.Left = 6.081F;
            this.SumofBalance1.Name = "SumofBalance1";
            this.SumofBalance1.OutputFormat = resources.GetString("SumofBalance1.OutputFormat");
            this.SumofBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-" +
    "decoration: none; text-justify: distribute-all-lines; white-space: nowrap; ddo-" +
    "wrap-mode: nowrap";
            this.SumofBalance1.SummaryGroup = "Section1";
            this.SumofBalance1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.SumofBalance1.Text = "Sum ({UsedQty})";
            this.SumofBalance1.Top = 0.062F;
            this.SumofBalance1.Width = 0.8641663F;
            // 
            // textBox3
            // 
            this.textBox3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.textBox3.DataField = "Amount";
            this.textBox3.Height = 0.15F;
            this.textBox3.Left = 7.09F;
            this.textBox3.Name = "textBox3";
            this.textBox3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.textBox3.SummaryGroup = "Section1";
            this.textBox3.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.textBox3.Text = "Sum ({Amount})";
            this.textBox3.Top = 0.062F;
            this.textBox3.Width = 0.8429999F;
            // 
            // textBox4
            // 
            this.textBox4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double;
            this.textBox4.DataField = "UnitCost";
            this.textBox4.DistinctField = "";
            this.textBox4.Height = 0.15F;
            this.textBox4.Left = 5.082F;
            this.textBox4.Name = "textBox4";
            this.textBox4.OutputFormat = resources.GetString("textBox4.OutputFormat");
            this.textBox4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; text-" +
    "decoration: none; text-justify: distribute-all-lines; white-space: nowrap; ddo-" +
    "wrap-mode: nowrap";
            this.textBox4.SummaryGroup = "Section1";
            this.textBox4.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
            this.textBox4.Text = "Sum ({UnitCost})";
            this.textBox4.Top = 0.062F;
            this.textBox4.Width = 0.8330002F;
            // 
            // arResourceUsageReport
            // 
            this.MasterReport = false;
            this.DataMember = "dsResourceUsage";
            this.DataSource = this.dsResourceUsage1;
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
            this.PrintWidth = 8.169584F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.groupHeader2);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter2);
            this.Sections.Add(this.Total);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" +
            "-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" +
            "lic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label11)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PartNumber1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Description1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.QtyIn1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.usedQty)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsResourceUsage1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupNameGrouping1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SumofBalance1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion
    }
}
