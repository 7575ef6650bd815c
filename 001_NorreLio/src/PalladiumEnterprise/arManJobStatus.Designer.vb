Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arManJobStatus
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arManJobStatus))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Text10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.strJBDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.dteDate1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strUserName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.lngJourID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strReference1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strCustDesc1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strWCCode1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decJobQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManQty1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decManUnitCost1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strPartNumber1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsManJobStatus1 = New NorreLio.PalladiumEnterprise.dsManJobStatus()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GroupHeader1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooter1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.SubReport1 = New GrapeCity.ActiveReports.SectionReportModel.SubReport()
        Me.ShowSerialLot = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strJBDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lngJourID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strReference1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strCustDesc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strWCCode1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decJobQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManQty1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decManUnitCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsManJobStatus1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.ReportInfo1, Me.Text10, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label10, Me.Label11})
        Me.PageHeader1.Height = 0.6041667!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.22!
        Me.CoName1.Left = 0!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "color: Black; font-size: 12pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0!
        Me.CoName1.Width = 5.083333!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.15!
        Me.ReportInfo1.Left = 9.055!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 6.75pt; text-align: right"
        Me.ReportInfo1.Top = 0!
        Me.ReportInfo1.Width = 2.177!
        '
        'Text10
        '
        Me.Text10.DataField = "=""Manufacture Job Status  "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text10.Height = 0.15!
        Me.Text10.HyperLink = Nothing
        Me.Text10.Left = 0!
        Me.Text10.Name = "Text10"
        Me.Text10.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.Text10.Text = "Manufacture Job Status [StartDate] to [FinishDate]"
        Me.Text10.Top = 0.22!
        Me.Text10.Width = 5.083!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.06!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 6.75pt"
        Me.Label1.Text = "Job Number"
        Me.Label1.Top = 0.447!
        Me.Label1.Width = 0.88!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.995!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 6.75pt"
        Me.Label2.Text = "Date"
        Me.Label2.Top = 0.447!
        Me.Label2.Width = 0.64!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.685!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 6.75pt"
        Me.Label3.Text = "User Name"
        Me.Label3.Top = 0.447!
        Me.Label3.Width = 1.03!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.77!
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = True
        Me.Label4.Style = "font-size: 6.75pt"
        Me.Label4.Text = "Journal"
        Me.Label4.Top = 0.447!
        Me.Label4.Width = 0.51!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.33!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 6.75pt"
        Me.Label5.Text = "Reference"
        Me.Label5.Top = 0.447!
        Me.Label5.Width = 1.0!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.303!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 6.75pt"
        Me.Label6.Text = "Customer"
        Me.Label6.Top = 0.447!
        Me.Label6.Width = 1.877!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 4.39!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 6.75pt"
        Me.Label7.Text = "Work Centre"
        Me.Label7.Top = 0.447!
        Me.Label7.Width = 0.863!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 9.618!
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = True
        Me.Label8.Style = "font-size: 6.75pt"
        Me.Label8.Text = "Job Qty"
        Me.Label8.Top = 0.447!
        Me.Label8.Width = 0.782!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 10.45!
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = True
        Me.Label9.Style = "font-size: 6.75pt"
        Me.Label9.Text = "Manufactured Qty"
        Me.Label9.Top = 0.447!
        Me.Label9.Width = 0.7819999!
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 8.786!
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = True
        Me.Label10.Style = "font-size: 6.75pt"
        Me.Label10.Text = "Unit Cost"
        Me.Label10.Top = 0.447!
        Me.Label10.Width = 0.7819999!
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 7.23!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 6.75pt"
        Me.Label11.Text = "Part Number"
        Me.Label11.Top = 0.447!
        Me.Label11.Width = 1.5!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.strJBDocID1, Me.dteDate1, Me.strUserName1, Me.lngJourID1, Me.strReference1, Me.strCustDesc1, Me.strWCCode1, Me.decJobQty1, Me.decManQty1, Me.decManUnitCost1, Me.strPartNumber1, Me.SubReport1})
        Me.Detail1.Height = 0.3851667!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'strJBDocID1
        '
        Me.strJBDocID1.DataField = "strJBDocID"
        Me.strJBDocID1.Height = 0.15!
        Me.strJBDocID1.Left = 0.06!
        Me.strJBDocID1.MultiLine = False
        Me.strJBDocID1.Name = "strJBDocID1"
        Me.strJBDocID1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.strJBDocID1.Text = "strJBDocID"
        Me.strJBDocID1.Top = 0!
        Me.strJBDocID1.Width = 0.88!
        '
        'dteDate1
        '
        Me.dteDate1.DataField = "dteDate"
        Me.dteDate1.Height = 0.15!
        Me.dteDate1.Left = 0.995!
        Me.dteDate1.MultiLine = False
        Me.dteDate1.Name = "dteDate1"
        Me.dteDate1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.dteDate1.Text = "dteDate"
        Me.dteDate1.Top = 0!
        Me.dteDate1.Width = 0.64!
        '
        'strUserName1
        '
        Me.strUserName1.DataField = "strUserName"
        Me.strUserName1.Height = 0.15!
        Me.strUserName1.Left = 1.685!
        Me.strUserName1.MultiLine = False
        Me.strUserName1.Name = "strUserName1"
        Me.strUserName1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.strUserName1.Text = "strUserName"
        Me.strUserName1.Top = 0!
        Me.strUserName1.Width = 1.03!
        '
        'lngJourID1
        '
        Me.lngJourID1.DataField = "lngJourID"
        Me.lngJourID1.Height = 0.15!
        Me.lngJourID1.Left = 2.77!
        Me.lngJourID1.MultiLine = False
        Me.lngJourID1.Name = "lngJourID1"
        Me.lngJourID1.RightToLeft = True
        Me.lngJourID1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.lngJourID1.Text = "lngJourID"
        Me.lngJourID1.Top = 0!
        Me.lngJourID1.Width = 0.51!
        '
        'strReference1
        '
        Me.strReference1.DataField = "strReference"
        Me.strReference1.Height = 0.15!
        Me.strReference1.Left = 3.33!
        Me.strReference1.MultiLine = False
        Me.strReference1.Name = "strReference1"
        Me.strReference1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.strReference1.Text = "strReference"
        Me.strReference1.Top = 0!
        Me.strReference1.Width = 1.0!
        '
        'strCustDesc1
        '
        Me.strCustDesc1.DataField = "strCustDesc"
        Me.strCustDesc1.Height = 0.15!
        Me.strCustDesc1.Left = 5.303!
        Me.strCustDesc1.MultiLine = False
        Me.strCustDesc1.Name = "strCustDesc1"
        Me.strCustDesc1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.strCustDesc1.Text = "strCustDesc"
        Me.strCustDesc1.Top = 0!
        Me.strCustDesc1.Width = 1.877!
        '
        'strWCCode1
        '
        Me.strWCCode1.DataField = "strWCCode"
        Me.strWCCode1.Height = 0.15!
        Me.strWCCode1.Left = 4.39!
        Me.strWCCode1.MultiLine = False
        Me.strWCCode1.Name = "strWCCode1"
        Me.strWCCode1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.strWCCode1.Text = "strWCCode"
        Me.strWCCode1.Top = 0!
        Me.strWCCode1.Width = 0.8630002!
        '
        'decJobQty1
        '
        Me.decJobQty1.CanGrow = False
        Me.decJobQty1.DataField = "decJobQty"
        Me.decJobQty1.Height = 0.15!
        Me.decJobQty1.Left = 9.618!
        Me.decJobQty1.Name = "decJobQty1"
        Me.decJobQty1.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.decJobQty1.Text = "decJobQty"
        Me.decJobQty1.Top = 0!
        Me.decJobQty1.Width = 0.782!
        '
        'decManQty1
        '
        Me.decManQty1.CanGrow = False
        Me.decManQty1.DataField = "decManQty"
        Me.decManQty1.Height = 0.15!
        Me.decManQty1.Left = 10.45!
        Me.decManQty1.Name = "decManQty1"
        Me.decManQty1.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.decManQty1.Text = "decManQty"
        Me.decManQty1.Top = 0!
        Me.decManQty1.Width = 0.7819999!
        '
        'decManUnitCost1
        '
        Me.decManUnitCost1.CanGrow = False
        Me.decManUnitCost1.DataField = "decManUnitCost"
        Me.decManUnitCost1.Height = 0.15!
        Me.decManUnitCost1.Left = 8.786!
        Me.decManUnitCost1.Name = "decManUnitCost1"
        Me.decManUnitCost1.Style = "color: Black; font-size: 6.75pt; text-align: right"
        Me.decManUnitCost1.Text = "decManUnitCost"
        Me.decManUnitCost1.Top = 0!
        Me.decManUnitCost1.Width = 0.7819999!
        '
        'strPartNumber1
        '
        Me.strPartNumber1.DataField = "strPartNumber"
        Me.strPartNumber1.Height = 0.15!
        Me.strPartNumber1.Left = 7.23!
        Me.strPartNumber1.MultiLine = False
        Me.strPartNumber1.Name = "strPartNumber1"
        Me.strPartNumber1.Style = "color: Black; font-size: 6.75pt; text-align: left"
        Me.strPartNumber1.Text = "strPartNumber"
        Me.strPartNumber1.Top = 0!
        Me.strPartNumber1.Width = 1.5!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.PageFooter1.Height = 0.2192222!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:ReportFooter"
        Me.Text14.Height = 0.15!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 7.315!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "color: DimGray; font-size: 6.75pt; font-style: italic; text-align: right"
        Me.Text14.Text = "Powered by Northwind Systems® - ©2015 (www.northwind.example)"
        Me.Text14.Top = 0.05!
        Me.Text14.Width = 3.917!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.15!
        Me.ReportInfo2.Left = 0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 6.75pt"
        Me.ReportInfo2.Top = 0.05!
        Me.ReportInfo2.Width = 3.302!
        '
        'DsManJobStatus1
        '
        Me.DsManJobStatus1.DataSetName = "dsManJobStatus"
        Me.DsManJobStatus1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox1})
        Me.GroupHeader1.DataField = "intType"
        Me.GroupHeader1.Height = 0.2604167!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'TextBox1
        '
        Me.TextBox1.Height = 0.17!
        Me.TextBox1.Left = 0!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8.25pt; font-weight: bold"
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.Top = 0.05!
        Me.TextBox1.Width = 4.016!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'SubReport1
        '
        Me.SubReport1.CloseBorder = False
        Me.SubReport1.Height = 0.2!
        Me.SubReport1.Left = 0.9950001!
        Me.SubReport1.Name = "SubReport1"
        Me.SubReport1.Report = Nothing
        Me.SubReport1.ReportName = "arManJobStatusSR.vb"
        Me.SubReport1.Top = 0.165!
        Me.SubReport1.Width = 10.237!
        '
        'ShowSerialLot
        '
        Me.ShowSerialLot.DefaultValue = "False"
        Me.ShowSerialLot.Key = "ShowSerialLot"
        Me.ShowSerialLot.Prompt = Nothing
        Me.ShowSerialLot.PromptUser = False
        Me.ShowSerialLot.QueryCreated = False
        Me.ShowSerialLot.Tag = Nothing
        Me.ShowSerialLot.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arManJobStatus
        '
        Me.MasterReport = False
        Me.DataMember = "tblManJob"
        Me.DataSource = Me.DsManJobStatus1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.17!
        Me.PageSettings.Margins.Left = 0.17!
        Me.PageSettings.Margins.Right = 0.17!
        Me.PageSettings.Margins.Top = 0.17!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.StartDate, Me.FinishDate, Me.ShowSerialLot})
        Me.PrintWidth = 11.332!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                    "nt-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" & _
                    "ic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strJBDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strUserName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lngJourID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strReference1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strCustDesc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strWCCode1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decJobQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManQty1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decManUnitCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strPartNumber1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsManJobStatus1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents DsManJobStatus1 As NorreLio.PalladiumEnterprise.dsManJobStatus
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents GroupHeader1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupFooter1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Text10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strJBDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents dteDate1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strUserName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents lngJourID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strReference1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strCustDesc1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strWCCode1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents decJobQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decManQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents decManUnitCost1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strPartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubReport1 As GrapeCity.ActiveReports.SectionReportModel.SubReport
    Friend WithEvents ShowSerialLot As GrapeCity.ActiveReports.SectionReportModel.Parameter
End Class
End Namespace
