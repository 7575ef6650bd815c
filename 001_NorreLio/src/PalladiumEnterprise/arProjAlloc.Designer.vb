Namespace NorreLio.PalladiumEnterprise
Partial Public Class arProjAlloc
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arProjAlloc))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.DocNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.DocDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Converted1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PartDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Quantity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Each1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Total1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.Text17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SumofQuantity2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofEach2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofTotal2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsProjAlloc1 = New NorreLio.PalladiumEnterprise.dsProjAlloc()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Converted1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Each1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQuantity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofEach2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofTotal2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsProjAlloc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.DocNumber1, Me.DocDate1, Me.Converted1, Me.PartNumber1, Me.PartDesc1, Me.Quantity1, Me.Each1, Me.Total1})
        Me.Section3.Height = 0.15!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'DocNumber1
        '
        Me.DocNumber1.DataField = "DocNumber"
        Me.DocNumber1.Height = 0.15!
        Me.DocNumber1.Left = 0.1666667!
        Me.DocNumber1.Name = "DocNumber1"
        Me.DocNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocNumber1.Text = "DocNumber"
        Me.DocNumber1.Top = 0!
        Me.DocNumber1.Width = 1.0625!
        '
        'DocDate1
        '
        Me.DocDate1.CanGrow = False
        Me.DocDate1.DataField = "DocDate"
        Me.DocDate1.Height = 0.15!
        Me.DocDate1.Left = 1.291667!
        Me.DocDate1.Name = "DocDate1"
        Me.DocDate1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.DocDate1.Text = "DocDate"
        Me.DocDate1.Top = 0!
        Me.DocDate1.Width = 0.6145833!
        '
        'Converted1
        '
        Me.Converted1.CanGrow = False
        Me.Converted1.DataField = "Converted"
        Me.Converted1.Height = 0.15!
        Me.Converted1.Left = 1.958333!
        Me.Converted1.Name = "Converted1"
        Me.Converted1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Converted1.Text = "Converted"
        Me.Converted1.Top = 0!
        Me.Converted1.Width = 0.3958333!
        '
        'PartNumber1
        '
        Me.PartNumber1.DataField = "PartNumber"
        Me.PartNumber1.Height = 0.15!
        Me.PartNumber1.Left = 2.40625!
        Me.PartNumber1.Name = "PartNumber1"
        Me.PartNumber1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber1.Text = "PartNumber"
        Me.PartNumber1.Top = 0!
        Me.PartNumber1.Width = 1.010417!
        '
        'PartDesc1
        '
        Me.PartDesc1.DataField = "PartDesc"
        Me.PartDesc1.Height = 0.15!
        Me.PartDesc1.Left = 3.46875!
        Me.PartDesc1.Name = "PartDesc1"
        Me.PartDesc1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartDesc1.Text = "PartDesc"
        Me.PartDesc1.Top = 0!
        Me.PartDesc1.Width = 1.854167!
        '
        'Quantity1
        '
        Me.Quantity1.CanGrow = False
        Me.Quantity1.DataField = "Quantity"
        Me.Quantity1.Height = 0.15!
        Me.Quantity1.Left = 5.375!
        Me.Quantity1.Name = "Quantity1"
        Me.Quantity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Quantity1.Text = "Quantity"
        Me.Quantity1.Top = 0!
        Me.Quantity1.Width = 0.6770833!
        '
        'Each1
        '
        Me.Each1.CanGrow = False
        Me.Each1.DataField = "Each"
        Me.Each1.Height = 0.15!
        Me.Each1.Left = 6.104167!
        Me.Each1.Name = "Each1"
        Me.Each1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Each1.Text = "Each"
        Me.Each1.Top = 0!
        Me.Each1.Width = 0.7604167!
        '
        'Total1
        '
        Me.Total1.CanGrow = False
        Me.Total1.DataField = "Total"
        Me.Total1.Height = 0.15!
        Me.Total1.Left = 6.916667!
        Me.Total1.Name = "Total1"
        Me.Total1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Total1.Text = "Total"
        Me.Total1.Top = 0!
        Me.Total1.Width = 0.8333333!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1888889!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text13, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.8747501!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2636667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; text-align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.083333!
        '
        'Text13
        '
        Me.Text13.Height = 0.1534722!
        Me.Text13.HyperLink = Nothing
        Me.Text13.Left = 0.083!
        Me.Text13.Name = "Text13"
        Me.Text13.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text13.Text = "Projects Allocation Report " & Global.Microsoft.VisualBasic.ChrW(10) & "{?StartDate}" & Global.Microsoft.VisualBasic.ChrW(10) & " to " & Global.Microsoft.VisualBasic.ChrW(10) & "{?FinishDate}"
        Me.Text13.Top = 0.364!
        Me.Text13.Width = 4.916667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 5.989!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 1.892!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.229!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Doc Number"
        Me.Label1.Top = 0.678!
        Me.Label1.Width = 1.0!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.292!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Doc Date"
        Me.Label2.Top = 0.678!
        Me.Label2.Width = 0.6140001!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.958!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt"
        Me.Label3.Text = "Conv"
        Me.Label3.Top = 0.678!
        Me.Label3.Width = 0.3960001!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.406!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt"
        Me.Label4.Text = "Number"
        Me.Label4.Top = 0.678!
        Me.Label4.Width = 1.011!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.469!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt"
        Me.Label5.Text = "Description"
        Me.Label5.Top = 0.678!
        Me.Label5.Width = 1.854!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.375!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Quantity"
        Me.Label6.Top = 0.678!
        Me.Label6.Width = 0.6769999!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.104!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Each (Ex Tax)"
        Me.Label7.Top = 0.678!
        Me.Label7.Width = 0.761!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.917!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right"
        Me.Label8.Text = "Total (Ex Tax)"
        Me.Label8.Top = 0.678!
        Me.Label8.Width = 0.761!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.ReportInfo2})
        Me.Section5.Height = 0.3125!
        Me.Section5.Name = "Section5"
        '
        'Text1
        '
        Me.Text1.DataField = "=param:ReportFooter"
        Me.Text1.Height = 0.1534722!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 3.916667!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text1.Text = "Powered by Contoso Systems (Pty) Ltd® - ©2017 (www.contoso-systems.example)"
        Me.Text1.Top = 0.083!
        Me.Text1.Width = 3.833333!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.08299994!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 2.864!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text16})
        Me.GroupHeaderSection1.DataField = "ProjectNumber"
        Me.GroupHeaderSection1.Height = 0.15!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'Text16
        '
        Me.Text16.Height = 0.125!
        Me.Text16.HyperLink = Nothing
        Me.Text16.Left = 0.083!
        Me.Text16.Name = "Text16"
        Me.Text16.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Text16.Text = "{tblProjects.ProjectNumber}" & Global.Microsoft.VisualBasic.ChrW(10) & " - " & Global.Microsoft.VisualBasic.ChrW(10) & "{tblProjects.ProjectName}"
        Me.Text16.Top = 0.053!
        Me.Text16.Width = 7.666667!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Height = 0.2097222!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text17})
        Me.GroupHeaderSection2.DataField = "Document"
        Me.GroupHeaderSection2.Height = 0.1708333!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'Text17
        '
        Me.Text17.DataField = "Document"
        Me.Text17.Height = 0.156!
        Me.Text17.HyperLink = Nothing
        Me.Text17.Left = 0.1666667!
        Me.Text17.Name = "Text17"
        Me.Text17.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Text17.Text = "{tblProjects.Document}"
        Me.Text17.Top = 0!
        Me.Text17.Width = 7.583333!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQuantity2, Me.SumofEach2, Me.SumofTotal2})
        Me.GroupFooterSection2.Height = 0.2027778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        '
        'SumofQuantity2
        '
        Me.SumofQuantity2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQuantity2.CanGrow = False
        Me.SumofQuantity2.DataField = "Quantity"
        Me.SumofQuantity2.Height = 0.15!
        Me.SumofQuantity2.Left = 5.375!
        Me.SumofQuantity2.Name = "SumofQuantity2"
        Me.SumofQuantity2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofQuantity2.SummaryGroup = "GroupHeaderSection2"
        Me.SumofQuantity2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQuantity2.Text = "Sum ({tblProjects.Quantity}, {tblProjects.Document})"
        Me.SumofQuantity2.Top = 0.02777778!
        Me.SumofQuantity2.Width = 0.6770833!
        '
        'SumofEach2
        '
        Me.SumofEach2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofEach2.CanGrow = False
        Me.SumofEach2.DataField = "Each"
        Me.SumofEach2.Height = 0.15!
        Me.SumofEach2.Left = 6.104167!
        Me.SumofEach2.Name = "SumofEach2"
        Me.SumofEach2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofEach2.SummaryGroup = "GroupHeaderSection2"
        Me.SumofEach2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofEach2.Text = "Sum ({tblProjects.Each}, {tblProjects.Document})"
        Me.SumofEach2.Top = 0.02777778!
        Me.SumofEach2.Width = 0.7604167!
        '
        'SumofTotal2
        '
        Me.SumofTotal2.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofTotal2.CanGrow = False
        Me.SumofTotal2.DataField = "Total"
        Me.SumofTotal2.Height = 0.15!
        Me.SumofTotal2.Left = 6.916667!
        Me.SumofTotal2.Name = "SumofTotal2"
        Me.SumofTotal2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofTotal2.SummaryGroup = "GroupHeaderSection2"
        Me.SumofTotal2.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofTotal2.Text = "Sum ({tblProjects.Total}, {tblProjects.Document})"
        Me.SumofTotal2.Top = 0.02777778!
        Me.SumofTotal2.Width = 0.8333333!
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ReportFooter
        '
        Me.ReportFooter.DefaultValue = ""
        Me.ReportFooter.Key = "ReportFooter"
        Me.ReportFooter.Prompt = Nothing
        Me.ReportFooter.PromptUser = False
        Me.ReportFooter.QueryCreated = False
        Me.ReportFooter.Tag = Nothing
        Me.ReportFooter.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DsProjAlloc1
        '
        Me.DsProjAlloc1.DataSetName = "dsProjAlloc"
        Me.DsProjAlloc1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arProjAlloc
        '
        Me.MasterReport = False
        Me.DataMember = "tblProjects"
        Me.DataSource = Me.DsProjAlloc1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1666667!
        Me.PageSettings.Margins.Left = 0.1666667!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate})
        Me.PrintWidth = 7.933333!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size:" &
            " 10pt; color: Black; text-align: left; vertical-align: top; ddo-char-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DocNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Converted1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Quantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Each1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Total1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQuantity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofEach2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofTotal2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsProjAlloc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents DocNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents DocDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Converted1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Quantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Each1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Total1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents Text17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofQuantity2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofEach2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofTotal2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsProjAlloc1 As NorreLio.PalladiumEnterprise.dsProjAlloc
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
