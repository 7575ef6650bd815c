/*
 * Lays out a landscape ActiveReports listing of job templates from the dsJobTemplateListing data
 * set. The page header prints the company name and title from parameters, a page count and
 * underlined column headings, the detail section prints one row per record, and the footer prints
 * the run time and a footer parameter. The frequency-of-service heading, underline and field are
 * all hidden.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.SectionReportModel;

namespace Palladium.Report.CS.Reports.Workshop
{
    public class arJobTemplateListingReport : GrapeCity.ActiveReports.SectionReport
    {
        public arJobTemplateListingReport()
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
        private PageHeader pageHeader;
        private Detail detail;
        private PageFooter pageFooter;
        private TextBox txtCompanyName;
        /// <summary>
        /// The three public parameters are read by key through the "=param:" data fields of the
        /// header and footer boxes.
        /// </summary>
        public Parameter CoName;
        private ReportInfo reportInfo1;
        private ReportInfo riDateTime;
        private Label Text2;
        public Parameter ReportFooter;
        private TextBox txtReportTitle;
        public Parameter ReportTitle;
        private TextBox textCode;
        private TextBox textDesc;
        private TextBox textServiceableItemType;
        private TextBox textServiceableItemTypeDesc;
        private TextBox textFreqOfService;
        public Palladium.Report.CS.Datasets.Workshop.dsJobTemplateListing dsJobTemplateListing1;
        private Line line5;
        private Line line1;
        private Line line2;
        private Line line3;
        private Line line4;
        public Palladium.Report.CS.Datasets.Workshop.dsJobTemplateListing dsJobTemplateListing2;
        private TextBox txtJobTemplateCode;
        private TextBox txtJobTemplateDesc;
        private TextBox txtServiceableItemTypeCode;
        private TextBox txtServiceableItemTypeDesc;
        private TextBox txtFreqOfService;

        /// <summary>
        /// Each heading, its underline and its detail field share one Left value, such as 1.245 for
        /// description, so the columns line up.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arJobTemplateListingReport));
            this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
            this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.txtReportTitle = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textCode = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textDesc = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textServiceableItemType = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textServiceableItemTypeDesc = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.textFreqOfService = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.line5 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line1 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line2 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line3 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.line4 = new GrapeCity.ActiveReports.SectionReportModel.Line();
            this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
            this.txtJobTemplateCode = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtJobTemplateDesc = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtServiceableItemTypeCode = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtServiceableItemTypeDesc = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.txtFreqOfService = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
            this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
            this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
            this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
            this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.ReportTitle = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
            this.dsJobTemplateListing2 = new Palladium.Report.CS.Datasets.Workshop.dsJobTemplateListing();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textServiceableItemType)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textServiceableItemTypeDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textFreqOfService)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtJobTemplateCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtJobTemplateDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtServiceableItemTypeCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtServiceableItemTypeDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFreqOfService)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsJobTemplateListing2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.reportInfo1,
            this.txtReportTitle,
            this.textCode,
            this.textDesc,
            this.textServiceableItemType,
            this.textServiceableItemTypeDesc,
            this.textFreqOfService,
            this.line5,
            this.line1,
            this.line2,
            this.line3,
            this.line4});
            this.pageHeader.Height = 1.135583F;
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
            this.reportInfo1.Left = 6.043F;
            this.reportInfo1.Name = "reportInfo1";
            this.reportInfo1.Style = "color: Black; font-size: 8pt; text-align: right; ddo-char-set: 186";
            this.reportInfo1.SummaryGroup = "";
            this.reportInfo1.Top = 0F;
            this.reportInfo1.Width = 2.01F;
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
            // textCode
            // 
            this.textCode.Height = 0.15F;
            this.textCode.Left = 0.057F;
            this.textCode.MultiLine = false;
            this.textCode.Name = "textCode";
            this.textCode.OutputFormat = resources.GetString("textCode.OutputFormat");
            this.textCode.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justif" +
    "y: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textCode.SummaryGroup = "";
            this.textCode.Text = "Code";
            this.textCode.Top = 0.8190001F;
            this.textCode.Width = 0.6880002F;
            // 
            // textDesc
            // 
            this.textDesc.Height = 0.15F;
            this.textDesc.Left = 1.245F;
            this.textDesc.MultiLine = false;
            this.textDesc.Name = "textDesc";
            this.textDesc.OutputFormat = resources.GetString("textDesc.OutputFormat");
            this.textDesc.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justif" +
    "y: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textDesc.SummaryGroup = "";
            this.textDesc.Text = "Description";
            this.textDesc.Top = 0.8190001F;
            this.textDesc.Width = 1.536F;
            // 
            // textServiceableItemType
            // 
            this.textServiceableItemType.Height = 0.15F;
            this.textServiceableItemType.Left = 3.126F;
            this.textServiceableItemType.MultiLine = false;
            this.textServiceableItemType.Name = "textServiceableItemType";
            this.textServiceableItemType.OutputFormat = resources.GetString("textServiceableItemType.OutputFormat");
            this.textServiceableItemType.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
    "fy: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.textServiceableItemType.SummaryGroup = "";
            this.textServiceableItemType.Text = "Serviceable Item Type";
            this.textServiceableItemType.Top = 0.8190001F;
            this.textServiceableItemType.Width = 1.219F;
            // 
            // textServiceableItemTypeDesc
            // 
            this.textServiceableItemTypeDesc.Height = 0.15F;
            this.textServiceableItemTypeDesc.Left = 4.679F;
            this.textServiceableItemTypeDesc.MultiLine = false;
            this.textServiceableItemTypeDesc.Name = "textServiceableItemTypeDesc";
            this.textServiceableItemTypeDesc.OutputFormat = resources.GetString("textServiceableItemTypeDesc.OutputFormat");
            this.textServiceableItemTypeDesc.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
    "fy: auto; white-space: inherit; ddo-char-set: 186; ddo-wrap-mode: inherit";
            this.textServiceableItemTypeDesc.SummaryGroup = "";
            this.textServiceableItemTypeDesc.Text = "Serviceable Item Type Desciption";
            this.textServiceableItemTypeDesc.Top = 0.8190001F;
            this.textServiceableItemTypeDesc.Width = 1.885F;
            // 
            // textFreqOfService
            // 
            this.textFreqOfService.Height = 0.15F;
            this.textFreqOfService.Left = 6.761F;
            this.textFreqOfService.MultiLine = false;
            this.textFreqOfService.Name = "textFreqOfService";
            this.textFreqOfService.OutputFormat = resources.GetString("textFreqOfService.OutputFormat");
            this.textFreqOfService.Style = "color: Black; font-size: 8.25pt; font-weight: bold; text-align: left; text-justi" +
    "fy: auto; white-space: nowrap; ddo-char-set: 186; ddo-wrap-mode: nowrap";
            this.textFreqOfService.SummaryGroup = "";
            this.textFreqOfService.Text = "Frequency of Service";
            this.textFreqOfService.Top = 0.8190001F;
            this.textFreqOfService.Visible = false;
            this.textFreqOfService.Width = 1.188F;
            // 
            // line5
            // 
            this.line5.Height = 0F;
            this.line5.Left = 0.057F;
            this.line5.LineColor = System.Drawing.Color.DimGray;
            this.line5.LineWeight = 2F;
            this.line5.Name = "line5";
            this.line5.Top = 0.969F;
            this.line5.Width = 1.042F;
            this.line5.X1 = 0.057F;
            this.line5.X2 = 1.099F;
            this.line5.Y1 = 0.969F;
            this.line5.Y2 = 0.969F;
            // 
            // line1
            // 
            this.line1.Height = 0F;
            this.line1.Left = 1.245F;
            this.line1.LineColor = System.Drawing.Color.DimGray;
            this.line1.LineWeight = 2F;
            this.line1.Name = "line1";
            this.line1.Top = 0.969F;
            this.line1.Width = 1.536F;
            this.line1.X1 = 1.245F;
            this.line1.X2 = 2.781F;
            this.line1.Y1 = 0.969F;
            this.line1.Y2 = 0.969F;
            // 
            // line2
            // 
            this.line2.Height = 0F;
            this.line2.Left = 3.126F;
            this.line2.LineColor = System.Drawing.Color.DimGray;
            this.line2.LineWeight = 2F;
            this.line2.Name = "line2";
            this.line2.Top = 0.969F;
            this.line2.Width = 1.271F;
            this.line2.X1 = 3.126F;
            this.line2.X2 = 4.397F;
            this.line2.Y1 = 0.969F;
            this.line2.Y2 = 0.969F;
            // 
            // line3
            // 
            this.line3.Height = 0F;
            this.line3.Left = 4.679F;
            this.line3.LineColor = System.Drawing.Color.DimGray;
            this.line3.LineWeight = 2F;
            this.line3.Name = "line3";
            this.line3.Top = 0.969F;
            this.line3.Width = 1.802F;
            this.line3.X1 = 4.679F;
            this.line3.X2 = 6.481F;
            this.line3.Y1 = 0.969F;
            this.line3.Y2 = 0.969F;
            // 
            // line4
            // 
            this.line4.Height = 0F;
            this.line4.Left = 6.761F;
            this.line4.LineColor = System.Drawing.Color.DimGray;
            this.line4.LineWeight = 2F;
            this.line4.Name = "line4";
            this.line4.Top = 0.969F;
            this.line4.Visible = false;
            this.line4.Width = 1.188F;
            this.line4.X1 = 6.761F;
            this.line4.X2 = 7.949F;
            this.line4.Y1 = 0.969F;
            this.line4.Y2 = 0.969F;
            // 
            // detail
            // 
            this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtJobTemplateCode,
            this.txtJobTemplateDesc,
            this.txtServiceableItemTypeCode,
            this.txtServiceableItemTypeDesc,
            this.txtFreqOfService});
            this.detail.Height = 0.2395834F;
            this.detail.Name = "detail";
            // 
            // txtJobTemplateCode
            // 
            this.txtJobTemplateCode.DataField = "JobTemplateCode";
            this.txtJobTemplateCode.Height = 0.15F;
            this.txtJobTemplateCode.Left = 0.057F;
            this.txtJobTemplateCode.Name = "txtJobTemplateCode";
            this.txtJobTemplateCode.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
            this.txtJobTemplateCode.SummaryGroup = "";
            this.txtJobTemplateCode.Text = "txtJobTemplateCode";
            this.txtJobTemplateCode.Top = 0.035F;
            this.txtJobTemplateCode.Width = 1.042F;
            // 
            // txtJobTemplateDesc
            // 
            this.txtJobTemplateDesc.DataField = "JobTemplateDescription";
            this.txtJobTemplateDesc.Height = 0.15F;
            this.txtJobTemplateDesc.Left = 1.245F;
            this.txtJobTemplateDesc.Name = "txtJobTemplateDesc";
            this.txtJobTemplateDesc.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
            this.txtJobTemplateDesc.SummaryGroup = "";
            this.txtJobTemplateDesc.Text = "txtJobTemplateDesc";
            this.txtJobTemplateDesc.Top = 0.035F;
            this.txtJobTemplateDesc.Width = 1.536F;
            // 
            // txtServiceableItemTypeCode
            // 
            this.txtServiceableItemTypeCode.DataField = "ServiceableItemTypeCode";
            this.txtServiceableItemTypeCode.Height = 0.15F;
            this.txtServiceableItemTypeCode.Left = 3.126F;
            this.txtServiceableItemTypeCode.Name = "txtServiceableItemTypeCode";
            this.txtServiceableItemTypeCode.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
            this.txtServiceableItemTypeCode.SummaryGroup = "";
            this.txtServiceableItemTypeCode.Text = "txtServiceableItemTypeCode";
            this.txtServiceableItemTypeCode.Top = 0.035F;
            this.txtServiceableItemTypeCode.Width = 1.219F;
            // 
            // txtServiceableItemTypeDesc
            // 
            this.txtServiceableItemTypeDesc.DataField = "ServiceableItemTypeDescription";
            this.txtServiceableItemTypeDesc.Height = 0.15F;
            this.txtServiceableItemTypeDesc.Left = 4.679F;
            this.txtServiceableItemTypeDesc.Name = "txtServiceableItemTypeDesc";
            this.txtServiceableItemTypeDesc.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
            this.txtServiceableItemTypeDesc.SummaryGroup = "";
            this.txtServiceableItemTypeDesc.Text = "txtServiceableItemTypeDesc";
            this.txtServiceableItemTypeDesc.Top = 0.035F;
            this.txtServiceableItemTypeDesc.Width = 1.76F;
            // 
            // txtFreqOfService
            // 
            this.txtFreqOfService.DataField = "FrequencyOfService";
            this.txtFreqOfService.Height = 0.15F;
            this.txtFreqOfService.Left = 6.761F;
            this.txtFreqOfService.Name = "txtFreqOfService";
            this.txtFreqOfService.OutputFormat = resources.GetString("txtFreqOfService.OutputFormat");
            this.txtFreqOfService.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
            this.txtFreqOfService.SummaryGroup = "";
            this.txtFreqOfService.Text = "txtFreqOfService";
            this.txtFreqOfService.Top = 0.035F;
            this.txtFreqOfService.Visible = false;
            this.txtFreqOfService.Width = 1.115F;
            // 
            // pageFooter
            // 
            this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.riDateTime,
            this.Text2});
            this.pageFooter.Height = 0.1562499F;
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
            this.Text2.Left = 4.211F;
            this.Text2.Name = "Text2";
            this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" +
    "t-align: right; ddo-char-set: 186";
            this.Text2.Text = "Footer";
            this.Text2.Top = 0.004999995F;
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
            // dsJobTemplateListing2
            // 
            this.dsJobTemplateListing2.DataSetName = "dsJobTemplateListing";
            this.dsJobTemplateListing2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // arJobTemplateListingReport
            // 
            this.MasterReport = false;
            this.DataMember = "dsJobTemplateListing";
            this.DataSource = this.dsJobTemplateListing2;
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
            this.PrintWidth = 8.062F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" +
                        "-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReportTitle)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textServiceableItemType)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textServiceableItemTypeDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textFreqOfService)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtJobTemplateCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtJobTemplateDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtServiceableItemTypeCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtServiceableItemTypeDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFreqOfService)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dsJobTemplateListing2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion
    }
}
