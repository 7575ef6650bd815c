/*
 * Lays out a landscape job cost variance report over the dsJobCostVariance dataset, with one
 * detail row per record for date, job, item, customer, owner, quantities, costs and variance. A
 * group footer shows grand totals of those numeric columns. The header's company name and title,
 * and the page footer text, come from three string parameters.
 */
namespace Palladium.Report.CS.Reports.Workshop
{
	using System;
	using System.Collections.Generic;
	using System.Resources;
	using GrapeCity.ActiveReports;
	using GrapeCity.ActiveReports.Document.Section;
	using GrapeCity.ActiveReports.SectionReportModel;

	/// <summary>
	/// Summary description for arJobCostVarianceReport.
	/// </summary>
	public class arJobCostVarianceReport : GrapeCity.ActiveReports.SectionReport
	{
		public arJobCostVarianceReport()
		{
			//
			// Required for ActiveReport Designer support
			//
			this.InitializeComponent();
		}

        #region ActiveReport Designer generated code

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        /// <summary>
        /// Every control is wrapped in BeginInit/EndInit around its property setup. Sections are
        /// added in print order, so the totals footer follows the detail rows.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arJobCostVarianceReport));
            this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
            this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.Label1 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.lblCustVend = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.lblunitCost = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label6 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.Label7 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label3 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label4 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.label5 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
            this.Source1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.CustVendNum = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.UnitCost1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Value1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.Balance1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox3 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox2 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox6 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
            this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportHeader = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.dsJobCostVariance1 = new Palladium.Report.CS.Datasets.Workshop.dsJobCostVariance();
            this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
            this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
            this.SumofValue1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox4 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox5 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox7 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textBox8 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.TextOwner = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.txtOwner = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustVend)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblunitCost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Source1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.CustVendNum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.UnitCost1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Value1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Balance1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsJobCostVariance1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SumofValue1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextOwner)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOwner)).BeginInit();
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
            this.lblunitCost,
            this.Label6,
            this.Label7,
            this.label3,
            this.label4,
            this.label5,
            this.TextOwner});
            this.pageHeader.Height = 0.9070001F;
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
            this.txtReportTitle.DataField = "=param:ReportHeader";
            this.txtReportTitle.DistinctField = "";
            this.txtReportTitle.Height = 0.153F;
            this.txtReportTitle.Left = 0F;
            this.txtReportTitle.Name = "txtReportTitle";
            this.txtReportTitle.Style = "background-color: White; color: Black; font-size: 8pt; font-style: normal; ddo-c" +
    "har-set: 186";
            this.txtReportTitle.SummaryGroup = "";
            this.txtReportTitle.Text = "ReportHeader";
            this.txtReportTitle.Top = 0.24F;
            this.txtReportTitle.Width = 4.49F;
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
            // Label1
            // 
            this.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label1.Height = 0.15F;
            this.Label1.HyperLink = null;
            this.Label1.Left = 0F;
            this.Label1.Name = "Label1";
            this.Label1.Style = "font-size: 8pt; font-weight: bold; ddo-char-set: 1";
            this.Label1.Text = "Date";
            this.Label1.Top = 0.705F;
            this.Label1.Width = 0.739F;
            // 
            // Label2
            // 
            this.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label2.Height = 0.15F;
            this.Label2.HyperLink = null;
            this.Label2.Left = 0.7920001F;
            this.Label2.Name = "Label2";
            this.Label2.Style = "font-size: 8pt; font-weight: bold; ddo-char-set: 1";
            this.Label2.Text = "Job";
            this.Label2.Top = 0.705F;
            this.Label2.Width = 0.9170001F;
            // 
            // lblCustVend
            // 
            this.lblCustVend.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.lblCustVend.Height = 0.15F;
            this.lblCustVend.HyperLink = null;
            this.lblCustVend.Left = 1.749F;
            this.lblCustVend.Name = "lblCustVend";
            this.lblCustVend.Style = "font-size: 8pt; font-weight: bold";
            this.lblCustVend.Text = "Serviceable Item";
            this.lblCustVend.Top = 0.705F;
            this.lblCustVend.Width = 0.8630002F;
            // 
            // lblunitCost
            // 
            this.lblunitCost.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.lblunitCost.Height = 0.15F;
            this.lblunitCost.HyperLink = null;
            this.lblunitCost.Left = 5.8F;
            this.lblunitCost.Name = "lblunitCost";
            this.lblunitCost.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.lblunitCost.Text = "Estimated Value";
            this.lblunitCost.Top = 0.705F;
            this.lblunitCost.Width = 0.9219995F;
            // 
            // Label6
            // 
            this.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label6.Height = 0.15F;
            this.Label6.HyperLink = null;
            this.Label6.Left = 6.774F;
            this.Label6.Name = "Label6";
            this.Label6.Style = "font-size: 8pt; font-weight: bold; text-align: right; ddo-char-set: 1";
            this.Label6.Text = "Actual Value";
            this.Label6.Top = 0.705F;
            this.Label6.Width = 0.7740002F;
            // 
            // Label7
            // 
            this.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.Label7.Height = 0.15F;
            this.Label7.HyperLink = null;
            this.Label7.Left = 7.573F;
            this.Label7.Name = "Label7";
            this.Label7.Style = "font-size: 8pt; font-weight: bold; text-align: right; ddo-char-set: 1";
            this.Label7.Text = "Variance";
            this.Label7.Top = 0.705F;
            this.Label7.Width = 0.5670009F;
            // 
            // label3
            // 
            this.label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label3.Height = 0.15F;
            this.label3.HyperLink = null;
            this.label3.Left = 2.662F;
            this.label3.Name = "label3";
            this.label3.Style = "font-size: 8pt; font-weight: bold; ddo-char-set: 1";
            this.label3.Text = "Customer";
            this.label3.Top = 0.705F;
            this.label3.Width = 0.84F;
            // 
            // label4
            // 
            this.label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label4.Height = 0.15F;
            this.label4.HyperLink = null;
            this.label4.Left = 4.309F;
            this.label4.Name = "label4";
            this.label4.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.label4.Text = "Estimated Qty";
            this.label4.Top = 0.705F;
            this.label4.Width = 0.7790003F;
            // 
            // label5
            // 
            this.label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.label5.Height = 0.15F;
            this.label5.HyperLink = null;
            this.label5.Left = 5.132F;
            this.label5.Name = "label5";
            this.label5.Style = "font-size: 8pt; font-weight: bold; text-align: right";
            this.label5.Text = "Actual Qty";
            this.label5.Top = 0.705F;
            this.label5.Width = 0.6250002F;
            // 
            // detail
            // 
            this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.Source1,
            this.CustVendNum,
            this.textBox1,
            this.UnitCost1,
            this.Value1,
            this.Balance1,
            this.textBox3,
            this.textBox2,
            this.textBox6,
            this.txtOwner});
            this.detail.Height = 0.24F;
            this.detail.Name = "detail";
            // 
            // Source1
            // 
            this.Source1.DataField = "JobNumber";
            this.Source1.Height = 0.15F;
            this.Source1.Left = 0.7920001F;
            this.Source1.Name = "Source1";
            this.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.Source1.Text = "Job";
            this.Source1.Top = 0.04500006F;
            this.Source1.Width = 0.9170001F;
            // 
            // CustVendNum
            // 
            this.CustVendNum.DataField = "ServiceableItem";
            this.CustVendNum.Height = 0.15F;
            this.CustVendNum.Left = 1.749F;
            this.CustVendNum.Name = "CustVendNum";
            this.CustVendNum.Style = "background-color: White; font-size: 8pt";
            this.CustVendNum.Text = "ServiceableItem";
            this.CustVendNum.Top = 0.04500006F;
            this.CustVendNum.Width = 0.8630002F;
            // 
            // textBox1
            // 
            this.textBox1.DataField = "Customer";
            this.textBox1.Height = 0.15F;
            this.textBox1.Left = 2.662F;
            this.textBox1.Name = "textBox1";
            this.textBox1.Style = "background-color: White; font-size: 8pt";
            this.textBox1.Text = "Customer";
            this.textBox1.Top = 0.04500006F;
            this.textBox1.Width = 0.84F;
            // 
            // UnitCost1
            // 
            this.UnitCost1.DataField = "EstimatedCost";
            this.UnitCost1.Height = 0.15F;
            this.UnitCost1.Left = 5.8F;
            this.UnitCost1.Name = "UnitCost1";
            this.UnitCost1.OutputFormat = resources.GetString("UnitCost1.OutputFormat");
            this.UnitCost1.Style = "background-color: White; font-size: 8pt; text-align: right; white-space: nowrap;" +
    " ddo-wrap-mode: nowrap";
            this.UnitCost1.Text = "EstimatedCost";
            this.UnitCost1.Top = 0.045F;
            this.UnitCost1.Width = 0.9219999F;
            // 
            // Value1
            // 
            this.Value1.CanGrow = false;
            this.Value1.DataField = "ActualCost";
            this.Value1.Height = 0.15F;
            this.Value1.Left = 6.774F;
            this.Value1.Name = "Value1";
            this.Value1.OutputFormat = resources.GetString("Value1.OutputFormat");
            this.Value1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-s" +
    "pace: nowrap; ddo-wrap-mode: nowrap";
            this.Value1.Text = "ActualCost";
            this.Value1.Top = 0.045F;
            this.Value1.Width = 0.7740002F;
            // 
            // Balance1
            // 
            this.Balance1.CanGrow = false;
            this.Balance1.DataField = "Variance";
            this.Balance1.Height = 0.15F;
            this.Balance1.Left = 7.538001F;
            this.Balance1.Name = "Balance1";
            this.Balance1.OutputFormat = resources.GetString("Balance1.OutputFormat");
            this.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.Balance1.Text = "Variance";
            this.Balance1.Top = 0.045F;
            this.Balance1.Width = 0.6009994F;
            // 
            // textBox3
            // 
            this.textBox3.CanGrow = false;
            this.textBox3.DataField = "Date";
            this.textBox3.Height = 0.15F;
            this.textBox3.Left = 0F;
            this.textBox3.Name = "textBox3";
            this.textBox3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left";
            this.textBox3.Text = "Date";
            this.textBox3.Top = 0.045F;
            this.textBox3.Width = 0.739F;
            // 
            // textBox2
            // 
            this.textBox2.DataField = "EstimatedQty";
            this.textBox2.Height = 0.15F;
            this.textBox2.Left = 4.309F;
            this.textBox2.Name = "textBox2";
            this.textBox2.Style = "background-color: White; font-size: 8pt; text-align: right; white-space: nowrap;" +
    " ddo-wrap-mode: nowrap";
            this.textBox2.Text = "EstimatedQty";
            this.textBox2.Top = 0.045F;
            this.textBox2.Width = 0.7790003F;
            // 
            // textBox6
            // 
            this.textBox6.DataField = "ActualQty";
            this.textBox6.Height = 0.15F;
            this.textBox6.Left = 5.132F;
            this.textBox6.Name = "textBox6";
            this.textBox6.Style = "background-color: White; font-size: 8pt; text-align: right; white-space: nowrap;" +
    " ddo-wrap-mode: nowrap";
            this.textBox6.Text = "ActualQty";
            this.textBox6.Top = 0.045F;
            this.textBox6.Width = 0.6250002F;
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
            this.riDateTime.Left = 0.0579586F;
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
            this.Text2.Left = 4.288959F;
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
            // dsJobCostVariance1
            // 
            this.dsJobCostVariance1.DataSetName = "dsJobCostVariance";
            this.dsJobCostVariance1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // groupHeader1
            // 
            this.groupHeader1.Height = 0.01041667F;
            this.groupHeader1.Name = "groupHeader1";
            // 
            // groupFooter1
            // 
            this.groupFooter1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.SumofValue1,
            this.textBox4,
            this.textBox5,
            this.textBox7,
            this.textBox8});
            this.groupFooter1.Name = "groupFooter1";
            // 
            // SumofValue1
            // 
            this.SumofValue1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.SumofValue1.CanGrow = false;
            this.SumofValue1.DataField = "EstimatedCost";
            this.SumofValue1.Height = 0.18F;
            this.SumofValue1.Left = 5.8F;
            this.SumofValue1.Name = "SumofValue1";
            this.SumofValue1.OutputFormat = resources.GetString("SumofValue1.OutputFormat");
            this.SumofValue1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.SumofValue1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.SumofValue1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.SumofValue1.Text = "Sum ({EstimatedCost})";
            this.SumofValue1.Top = 0.07F;
            this.SumofValue1.Width = 0.9219999F;
            // 
            // textBox4
            // 
            this.textBox4.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.textBox4.CanGrow = false;
            this.textBox4.DataField = "ActualCost";
            this.textBox4.Height = 0.18F;
            this.textBox4.Left = 6.774F;
            this.textBox4.Name = "textBox4";
            this.textBox4.OutputFormat = resources.GetString("textBox4.OutputFormat");
            this.textBox4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.textBox4.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.textBox4.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.textBox4.Text = "Sum ({ActualCost})";
            this.textBox4.Top = 0.07F;
            this.textBox4.Width = 0.7740002F;
            // 
            // textBox5
            // 
            this.textBox5.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.textBox5.CanGrow = false;
            this.textBox5.DataField = "Variance";
            this.textBox5.Height = 0.18F;
            this.textBox5.Left = 7.573F;
            this.textBox5.Name = "textBox5";
            this.textBox5.OutputFormat = resources.GetString("textBox5.OutputFormat");
            this.textBox5.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.textBox5.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.textBox5.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.textBox5.Text = "Sum ({Variance})";
            this.textBox5.Top = 0.07F;
            this.textBox5.Width = 0.5659995F;
            // 
            // textBox7
            // 
            this.textBox7.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.textBox7.CanGrow = false;
            this.textBox7.DataField = "ActualQty";
            this.textBox7.Height = 0.18F;
            this.textBox7.Left = 5.132F;
            this.textBox7.Name = "textBox7";
            this.textBox7.OutputFormat = resources.GetString("textBox7.OutputFormat");
            this.textBox7.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.textBox7.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.textBox7.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.textBox7.Text = "Sum ({ActualQty})";
            this.textBox7.Top = 0.07F;
            this.textBox7.Width = 0.6249999F;
            // 
            // textBox8
            // 
            this.textBox8.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.textBox8.CanGrow = false;
            this.textBox8.DataField = "EstimatedQty";
            this.textBox8.Height = 0.18F;
            this.textBox8.Left = 4.309F;
            this.textBox8.Name = "textBox8";
            this.textBox8.OutputFormat = resources.GetString("textBox8.OutputFormat");
            this.textBox8.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" +
    "space: nowrap; ddo-wrap-mode: nowrap";
            this.textBox8.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All;
            this.textBox8.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal;
            this.textBox8.Text = "Sum ({EstimatedQty})";
            this.textBox8.Top = 0.07F;
            this.textBox8.Width = 0.7790003F;
            // 
            // TextOwner
            // 
            this.TextOwner.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
            this.TextOwner.Height = 0.15F;
            this.TextOwner.HyperLink = null;
            this.TextOwner.Left = 3.525F;
            this.TextOwner.Name = "TextOwner";
            this.TextOwner.Style = "font-size: 8pt; font-weight: bold; ddo-char-set: 1";
            this.TextOwner.Text = "Owner";
            this.TextOwner.Top = 0.705F;
            this.TextOwner.Width = 0.76F;
            // 
            // txtOwner
            // 
            this.txtOwner.DataField = "Owner";
            this.txtOwner.Height = 0.15F;
            this.txtOwner.Left = 3.525F;
            this.txtOwner.Name = "txtOwner";
            this.txtOwner.Style = "background-color: White; font-size: 8pt";
            this.txtOwner.Text = "Owner";
            this.txtOwner.Top = 0.045F;
            this.txtOwner.Width = 0.76F;
            // 
            // arJobCostVarianceReport
            // 
            this.MasterReport = false;
            this.DataMember = "dsJobCostVariance";
            this.DataSource = this.dsJobCostVariance1;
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
            this.PrintWidth = 8.156334F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter1);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" +
            "-size: 10pt; color: Black", "Normal"));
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
            ((System.ComponentModel.ISupportInitialize)(this.lblunitCost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Label7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Source1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.CustVendNum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.UnitCost1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Value1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Balance1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsJobCostVariance1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SumofValue1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TextOwner)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOwner)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }

        #endregion
        private PageHeader pageHeader;
        private Detail detail;
        private PageFooter pageFooter;
        private TextBox txtCompanyName;
        private TextBox txtReportTitle;
        private ReportInfo reportInfo1;
        /// <summary>
        /// These keys must match the "=param:" names in the DataField values of the header and
        /// footer controls.
        /// </summary>
        public Parameter CoName;
        public Parameter ReportFooter;
        public Parameter ReportHeader;
		private ReportInfo riDateTime;
		private Label Text2;
        private Label Label1;
        private Label Label2;
        private Label lblCustVend;
        private Label lblunitCost;
        private Label Label6;
        private Label Label7;
        private Label label3;
        private TextBox Source1;
        private TextBox CustVendNum;
        private TextBox textBox1;
        private TextBox UnitCost1;
        private TextBox Value1;
        private TextBox Balance1;
        private TextBox textBox3;
        private GroupHeader groupHeader1;
        private GroupFooter groupFooter1;
        private TextBox SumofValue1;
        private TextBox textBox4;
        private TextBox textBox5;
        /// <summary>
        /// This is public so callers can fill it before running the report.
        /// </summary>
        public Datasets.Workshop.dsJobCostVariance dsJobCostVariance1;
        private Label label4;
        private Label label5;
        private TextBox textBox2;
        private TextBox textBox6;
        private TextBox textBox7;
        private TextBox textBox8;
        private Label TextOwner;
        private TextBox txtOwner;
    }
}
