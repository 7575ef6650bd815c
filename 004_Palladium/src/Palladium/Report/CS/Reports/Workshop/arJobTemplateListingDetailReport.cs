/*
 * Lays out a landscape ActiveReports section report that lists job template parts grouped by job
 * template code. Each row of the dsJobTemplateListing data fills the part number, description,
 * type, location and quantity columns, and each group ends with a Qty subtotal. The company name,
 * header and footer text come from three string parameters that are bound through "=param:" data
 * fields.
 */
namespace Palladium.Report.CS.Reports.Workshop
{
  /// <summary>
  /// Summary description for arJobTemplateListingDetailReport.
  /// </summary>
  public class arJobTemplateListingDetailReport : GrapeCity.ActiveReports.SectionReport
  {
    public arJobTemplateListingDetailReport()
    {
      //
      // Required for Windows Form Designer support
      //
      InitializeComponent();
    }

    /// <summary>
    /// Hooked to the group header's Format event in InitializeComponent; it has no statements, so
    /// the header keeps its bound code text.
    /// </summary>
    private void groupHeader1_Format(object sender, System.EventArgs e)
    {

    }

    protected override void Dispose(bool disposing)
    {
      base.Dispose(disposing);
    }

    #region ActiveReport Designer generated code

		private GrapeCity.ActiveReports.SectionReportModel.PageHeader pageHeader;
		private GrapeCity.ActiveReports.SectionReportModel.Detail detail;
		private GrapeCity.ActiveReports.SectionReportModel.PageFooter pageFooter;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtCompanyName;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo reportInfo1;
		private GrapeCity.ActiveReports.SectionReportModel.ReportInfo riDateTime;
		private GrapeCity.ActiveReports.SectionReportModel.Label Text2;
		/// <summary>
		/// The three parameters default to empty strings and never prompt, so their values must be
		/// set in code.
		/// </summary>
		public GrapeCity.ActiveReports.SectionReportModel.Parameter CoName;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportFooter;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtReportHeader;
		public GrapeCity.ActiveReports.SectionReportModel.Parameter ReportHeader;
		private GrapeCity.ActiveReports.SectionReportModel.Label lblPartNumber;
		private GrapeCity.ActiveReports.SectionReportModel.Label lblPartDesc;
		private GrapeCity.ActiveReports.SectionReportModel.Label lblType;
		private GrapeCity.ActiveReports.SectionReportModel.Label lblLocation;
		private GrapeCity.ActiveReports.SectionReportModel.Label lblQty;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox txtJobTemplateCode;
		/// <summary>
		/// A new group starts whenever JobTemplateCode changes from one row to the next, so rows
		/// must arrive sorted by that code.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.GroupHeader groupHeader1;
		private GrapeCity.ActiveReports.SectionReportModel.GroupFooter groupFooter1;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textPartNumber;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox1;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textItemType;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textLocation;
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textQty;
		/// <summary>
		/// Being public, the dataset can be filled before the report runs.
		/// </summary>
		public Palladium.Report.CS.Datasets.Workshop.dsJobTemplateListing dsJobTemplateListing1;
		private GrapeCity.ActiveReports.SectionReportModel.Line line4;
		/// <summary>
		/// Totals Qty per job template and resets at each new group.
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.TextBox textBox2;
		private void InitializeComponent()
		{
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(arJobTemplateListingDetailReport));
			this.pageHeader = new GrapeCity.ActiveReports.SectionReportModel.PageHeader();
			this.txtCompanyName = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.reportInfo1 = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
			this.txtReportHeader = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.lblPartNumber = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.lblPartDesc = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.lblType = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.lblLocation = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.lblQty = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.detail = new GrapeCity.ActiveReports.SectionReportModel.Detail();
			this.textPartNumber = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textBox1 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textItemType = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textLocation = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.textQty = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.pageFooter = new GrapeCity.ActiveReports.SectionReportModel.PageFooter();
			this.riDateTime = new GrapeCity.ActiveReports.SectionReportModel.ReportInfo();
			this.Text2 = new GrapeCity.ActiveReports.SectionReportModel.Label();
			this.CoName = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.ReportFooter = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.ReportHeader = new GrapeCity.ActiveReports.SectionReportModel.Parameter();
			this.txtJobTemplateCode = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.groupHeader1 = new GrapeCity.ActiveReports.SectionReportModel.GroupHeader();
			this.groupFooter1 = new GrapeCity.ActiveReports.SectionReportModel.GroupFooter();
			this.line4 = new GrapeCity.ActiveReports.SectionReportModel.Line();
			this.textBox2 = new GrapeCity.ActiveReports.SectionReportModel.TextBox();
			this.dsJobTemplateListing1 = new Palladium.Report.CS.Datasets.Workshop.dsJobTemplateListing();
			((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPartNumber)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPartDesc)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblType)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblLocation)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblQty)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textPartNumber)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textItemType)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textLocation)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textQty)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.riDateTime)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.Text2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtJobTemplateCode)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dsJobTemplateListing1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// pageHeader
			// 
			this.pageHeader.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtCompanyName,
            this.reportInfo1,
            this.txtReportHeader,
            this.lblPartNumber,
            this.lblPartDesc,
            this.lblType,
            this.lblLocation,
            this.lblQty});
			this.pageHeader.Height = 0.7205834F;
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
			this.reportInfo1.Left = 6.136F;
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
			// lblPartNumber
			// 
			this.lblPartNumber.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.lblPartNumber.DataField = "";
			this.lblPartNumber.Height = 0.15F;
			this.lblPartNumber.HyperLink = null;
			this.lblPartNumber.Left = 0.1760004F;
			this.lblPartNumber.Name = "lblPartNumber";
			this.lblPartNumber.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left";
			this.lblPartNumber.Text = "Part Number";
			this.lblPartNumber.Top = 0.543F;
			this.lblPartNumber.Width = 1.134F;
			// 
			// lblPartDesc
			// 
			this.lblPartDesc.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.lblPartDesc.Height = 0.15F;
			this.lblPartDesc.HyperLink = null;
			this.lblPartDesc.Left = 1.506F;
			this.lblPartDesc.Name = "lblPartDesc";
			this.lblPartDesc.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left";
			this.lblPartDesc.Text = "Description";
			this.lblPartDesc.Top = 0.543F;
			this.lblPartDesc.Width = 1.613F;
			// 
			// lblType
			// 
			this.lblType.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.lblType.Height = 0.15F;
			this.lblType.HyperLink = null;
			this.lblType.Left = 3.356F;
			this.lblType.Name = "lblType";
			this.lblType.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left";
			this.lblType.Text = "Type";
			this.lblType.Top = 0.543F;
			this.lblType.Width = 1.134F;
			// 
			// lblLocation
			// 
			this.lblLocation.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.lblLocation.Height = 0.15F;
			this.lblLocation.HyperLink = null;
			this.lblLocation.Left = 4.744F;
			this.lblLocation.Name = "lblLocation";
			this.lblLocation.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: left";
			this.lblLocation.Text = "Location";
			this.lblLocation.Top = 0.543F;
			this.lblLocation.Width = 1.134F;
			// 
			// lblQty
			// 
			this.lblQty.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid;
			this.lblQty.Height = 0.15F;
			this.lblQty.HyperLink = null;
			this.lblQty.Left = 6.181F;
			this.lblQty.Name = "lblQty";
			this.lblQty.Style = "color: Black; font-size: 8pt; font-weight: bold; text-align: right";
			this.lblQty.Text = "Qty";
			this.lblQty.Top = 0.554F;
			this.lblQty.Width = 0.8210002F;
			// 
			// detail
			// 
			this.detail.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.textPartNumber,
            this.textBox1,
            this.textItemType,
            this.textLocation,
            this.textQty});
			this.detail.Height = 0.167F;
			this.detail.Name = "detail";
			// 
			// textPartNumber
			// 
			this.textPartNumber.DataField = "PartNumber";
			this.textPartNumber.Height = 0.15F;
			this.textPartNumber.Left = 0.1760004F;
			this.textPartNumber.Name = "textPartNumber";
			this.textPartNumber.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
			this.textPartNumber.SummaryGroup = "";
			this.textPartNumber.Text = "txtPartNumber";
			this.textPartNumber.Top = 0.006000042F;
			this.textPartNumber.Width = 1.134F;
			// 
			// textBox1
			// 
			this.textBox1.DataField = "PartDesc";
			this.textBox1.Height = 0.15F;
			this.textBox1.Left = 1.506F;
			this.textBox1.Name = "textBox1";
			this.textBox1.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
			this.textBox1.SummaryGroup = "";
			this.textBox1.Text = "txtPartNumber";
			this.textBox1.Top = 0.006F;
			this.textBox1.Width = 1.613F;
			// 
			// textItemType
			// 
			this.textItemType.DataField = "ItemType";
			this.textItemType.Height = 0.15F;
			this.textItemType.Left = 3.356F;
			this.textItemType.Name = "textItemType";
			this.textItemType.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
			this.textItemType.SummaryGroup = "";
			this.textItemType.Text = "txtItemType";
			this.textItemType.Top = 0.006F;
			this.textItemType.Width = 1.134F;
			// 
			// textLocation
			// 
			this.textLocation.DataField = "Location";
			this.textLocation.Height = 0.15F;
			this.textLocation.Left = 4.744F;
			this.textLocation.Name = "textLocation";
			this.textLocation.Style = "color: Black; font-size: 8pt; white-space: inherit; ddo-char-set: 186; ddo-wrap-" +
    "mode: inherit";
			this.textLocation.SummaryGroup = "";
			this.textLocation.Text = "txtLocation";
			this.textLocation.Top = 0.006F;
			this.textLocation.Width = 1.134F;
			// 
			// textQty
			// 
			this.textQty.DataField = "Qty";
			this.textQty.Height = 0.15F;
			this.textQty.Left = 6.181F;
			this.textQty.Name = "textQty";
			this.textQty.OutputFormat = resources.GetString("textQty.OutputFormat");
			this.textQty.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
			this.textQty.SummaryGroup = "";
			this.textQty.Text = "txtQty";
			this.textQty.Top = 0.017F;
			this.textQty.Width = 0.8210002F;
			// 
			// pageFooter
			// 
			this.pageFooter.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.riDateTime,
            this.Text2});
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
			this.riDateTime.Top = 0.09200001F;
			this.riDateTime.Width = 2.844F;
			// 
			// Text2
			// 
			this.Text2.DataField = "=param:ReportFooter";
			this.Text2.Height = 0.1534722F;
			this.Text2.HyperLink = null;
			this.Text2.Left = 4.295F;
			this.Text2.Name = "Text2";
			this.Text2.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" +
    "-align: right; ddo-char-set: 186";
			this.Text2.Text = "Footer";
			this.Text2.Top = 0.09200001F;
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
			// txtJobTemplateCode
			// 
			this.txtJobTemplateCode.DataField = "JobTemplateCode";
			this.txtJobTemplateCode.DistinctField = "";
			this.txtJobTemplateCode.Height = 0.15F;
			this.txtJobTemplateCode.Left = 0.1760004F;
			this.txtJobTemplateCode.Name = "txtJobTemplateCode";
			this.txtJobTemplateCode.Style = "color: Black; font-size: 8pt; font-weight: bold; white-space: inherit; ddo-char-" +
    "set: 186; ddo-wrap-mode: inherit";
			this.txtJobTemplateCode.SummaryGroup = "";
			this.txtJobTemplateCode.Text = "txtJobTemplateCode";
			this.txtJobTemplateCode.Top = 0.006000042F;
			this.txtJobTemplateCode.Width = 5.604F;
			// 
			// groupHeader1
			// 
			this.groupHeader1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.txtJobTemplateCode});
			this.groupHeader1.DataField = "JobTemplateCode";
			this.groupHeader1.Height = 0.15625F;
			this.groupHeader1.KeepTogether = true;
			this.groupHeader1.Name = "groupHeader1";
			this.groupHeader1.Format += new System.EventHandler(this.groupHeader1_Format);
			// 
			// groupFooter1
			// 
			this.groupFooter1.Controls.AddRange(new GrapeCity.ActiveReports.SectionReportModel.ARControl[] {
            this.line4,
            this.textBox2});
			this.groupFooter1.Height = 0.219F;
			this.groupFooter1.Name = "groupFooter1";
			// 
			// line4
			// 
			this.line4.Height = 0F;
			this.line4.Left = 6.181F;
			this.line4.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(105)))), ((int)(((byte)(105)))), ((int)(((byte)(105)))));
			this.line4.LineWeight = 2F;
			this.line4.Name = "line4";
			this.line4.Top = 0.038F;
			this.line4.Width = 0.8209996F;
			this.line4.X1 = 6.181F;
			this.line4.X2 = 7.002F;
			this.line4.Y1 = 0.038F;
			this.line4.Y2 = 0.038F;
			// 
			// textBox2
			// 
			this.textBox2.DataField = "Qty";
			this.textBox2.Height = 0.15F;
			this.textBox2.Left = 6.181F;
			this.textBox2.Name = "textBox2";
			this.textBox2.OutputFormat = resources.GetString("textBox2.OutputFormat");
			this.textBox2.Style = "color: Black; font-size: 8pt; text-align: right; white-space: inherit; ddo-char-s" +
    "et: 186; ddo-wrap-mode: inherit";
			this.textBox2.SummaryGroup = "groupHeader1";
			this.textBox2.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group;
			this.textBox2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal;
			this.textBox2.Text = "Sum ({Qty})";
			this.textBox2.Top = 0.06900001F;
			this.textBox2.Width = 0.821F;
			// 
			// dsJobTemplateListing1
			// 
			this.dsJobTemplateListing1.DataSetName = "dsJobTemplateListing";
			this.dsJobTemplateListing1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
			// 
			// arJobTemplateListingDetailReport
			// 
			this.MasterReport = false;
			this.DataMember = "dsJobTemplateListing";
			this.DataSource = this.dsJobTemplateListing1;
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
			this.PrintWidth = 8.146F;
			this.Sections.Add(this.pageHeader);
			this.Sections.Add(this.groupHeader1);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.groupFooter1);
			this.Sections.Add(this.pageFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" +
                    "l; font-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-styl" +
                    "e: italic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.reportInfo1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReportHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPartNumber)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPartDesc)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblType)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblLocation)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblQty)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textPartNumber)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textItemType)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textLocation)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textQty)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.riDateTime)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.Text2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtJobTemplateCode)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dsJobTemplateListing1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
		#endregion
  }
}
