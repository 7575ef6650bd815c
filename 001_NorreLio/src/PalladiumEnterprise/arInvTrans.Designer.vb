Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Controls
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arInvTrans
    Inherits GrapeCity.ActiveReports.SectionReport
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Date1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Journal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Source1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents QtyOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValueIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents ValueOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TransType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents PartNumber2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents SumofQtyIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofQtyOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofValueIn1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofValueOut1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
  Friend WithEvents DsInvTrans1 As dsInvTrans
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
  Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents StartDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents FinishDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
  Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arInvTrans))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail
        Me.Date1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Journal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Source1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.QtyIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.QtyOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ValueIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ValueOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.TransType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader
        Me.PartNumber2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter
        Me.SumofQtyIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofQtyOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofValueIn1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.SumofValueOut1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Me.DsInvTrans1 = New NorreLio.PalladiumEnterprise.dsInvTrans
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.StartDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.FinishDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QtyOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TransType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PartNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQtyIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofQtyOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValueIn1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofValueOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsInvTrans1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Date1, Me.Journal1, Me.Source1, Me.QtyIn1, Me.QtyOut1, Me.ValueIn1, Me.ValueOut1, Me.TransType1})
        Me.Section3.Height = 0.1318898!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Date1
        '
        Me.Date1.CanGrow = False
        Me.Date1.DataField = "Date"
        Me.Date1.Height = 0.1598425!
        Me.Date1.Left = 0.202!
        Me.Date1.Name = "Date1"
        Me.Date1.OutputFormat = resources.GetString("Date1.OutputFormat")
        Me.Date1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Date1.Text = "Date"
        Me.Date1.Top = -0.03149606!
        Me.Date1.Width = 0.916!
        '
        'Journal1
        '
        Me.Journal1.CanGrow = False
        Me.Journal1.DataField = "Journal"
        Me.Journal1.Height = 0.1598425!
        Me.Journal1.Left = 2.25!
        Me.Journal1.Name = "Journal1"
        Me.Journal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Journal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.Journal1.Text = "Journal"
        Me.Journal1.Top = -0.03149606!
        Me.Journal1.Width = 0.7500002!
        '
        'Source1
        '
        Me.Source1.DataField = "Source"
        Me.Source1.Height = 0.1598425!
        Me.Source1.Left = 3.063!
        Me.Source1.Name = "Source1"
        Me.Source1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Source1.Text = "Source"
        Me.Source1.Top = -0.03149606!
        Me.Source1.Width = 1.583!
        '
        'QtyIn1
        '
        Me.QtyIn1.CanGrow = False
        Me.QtyIn1.DataField = "QtyIn"
        Me.QtyIn1.Height = 0.1598425!
        Me.QtyIn1.Left = 4.6875!
        Me.QtyIn1.Name = "QtyIn1"
        Me.QtyIn1.OutputFormat = resources.GetString("QtyIn1.OutputFormat")
        Me.QtyIn1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.QtyIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.QtyIn1.Text = "QtyIn"
        Me.QtyIn1.Top = -0.03149606!
        Me.QtyIn1.Width = 0.7291667!
        '
        'QtyOut1
        '
        Me.QtyOut1.CanGrow = False
        Me.QtyOut1.DataField = "QtyOut"
        Me.QtyOut1.Height = 0.1598425!
        Me.QtyOut1.Left = 5.469!
        Me.QtyOut1.Name = "QtyOut1"
        Me.QtyOut1.OutputFormat = resources.GetString("QtyOut1.OutputFormat")
        Me.QtyOut1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.QtyOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.QtyOut1.Text = "QtyOut"
        Me.QtyOut1.Top = -0.03149606!
        Me.QtyOut1.Width = 0.7290001!
        '
        'ValueIn1
        '
        Me.ValueIn1.CanGrow = False
        Me.ValueIn1.DataField = "ValueIn"
        Me.ValueIn1.Height = 0.1598425!
        Me.ValueIn1.Left = 6.24!
        Me.ValueIn1.Name = "ValueIn1"
        Me.ValueIn1.OutputFormat = resources.GetString("ValueIn1.OutputFormat")
        Me.ValueIn1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.ValueIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ValueIn1.Text = "ValueIn"
        Me.ValueIn1.Top = -0.03149606!
        Me.ValueIn1.Width = 0.7290001!
        '
        'ValueOut1
        '
        Me.ValueOut1.CanGrow = False
        Me.ValueOut1.DataField = "ValueOut"
        Me.ValueOut1.Height = 0.1598425!
        Me.ValueOut1.Left = 7.021!
        Me.ValueOut1.Name = "ValueOut1"
        Me.ValueOut1.OutputFormat = resources.GetString("ValueOut1.OutputFormat")
        Me.ValueOut1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.ValueOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.ValueOut1.Text = "ValueOut"
        Me.ValueOut1.Top = -0.03149606!
        Me.ValueOut1.Width = 0.7289991!
        '
        'TransType1
        '
        Me.TransType1.Height = 0.1598425!
        Me.TransType1.Left = 1.167!
        Me.TransType1.Name = "TransType1"
        Me.TransType1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.TransType1.Text = "Trans Type"
        Me.TransType1.Top = -0.03149606!
        Me.TransType1.Width = 1.052!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Height = 0.1270833!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        Me.Section4.Visible = False
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text12, Me.CoName1, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8})
        Me.Section2.Height = 0.84375!
        Me.Section2.Name = "Section2"
        '
        'Text12
        '
        Me.Text12.DataField = "=""Inventory Transaction Detail Report "" + param:StartDate + "" to "" + param:FinishDate"
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.02777778!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text12.Text = "Inventory Transaction Detail Report "
        Me.Text12.Top = 0.3333333!
        Me.Text12.Width = 7.722223!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.028!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
            "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 7.722001!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.02799988!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 7.722001!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.1771654!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.2015748!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = ""
        Me.Label1.Text = "Date"
        Me.Label1.Top = 0.6456693!
        Me.Label1.Width = 0.9165355!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.1771653!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.166535!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = ""
        Me.Label2.Text = "Trans Type"
        Me.Label2.Top = 0.6456693!
        Me.Label2.Width = 1.052465!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.1771653!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.25!
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label3.ShrinkToFit = True
        Me.Label3.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" & _
            "owrap"
        Me.Label3.Text = "Journal"
        Me.Label3.Top = 0.6456693!
        Me.Label3.Width = 0.7500001!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.1771653!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.062599!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = ""
        Me.Label4.Text = "Source"
        Me.Label4.Top = 0.6456693!
        Me.Label4.Width = 1.583071!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.1771653!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.687402!
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label5.ShrinkToFit = True
        Me.Label5.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" & _
            "owrap"
        Me.Label5.Text = "Qty In"
        Me.Label5.Top = 0.6456693!
        Me.Label5.Width = 0.7291341!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.1771653!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.468898!
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label6.ShrinkToFit = True
        Me.Label6.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" & _
            "owrap"
        Me.Label6.Text = "Qty Out"
        Me.Label6.Top = 0.6456693!
        Me.Label6.Width = 0.729134!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.1771653!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.239764!
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label7.ShrinkToFit = True
        Me.Label7.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" & _
            "owrap"
        Me.Label7.Text = "Value In"
        Me.Label7.Top = 0.6456693!
        Me.Label7.Width = 0.729134!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.1771653!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 7.020867!
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Label8.ShrinkToFit = True
        Me.Label8.Style = "text-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: n" & _
            "owrap"
        Me.Label8.Text = "Value Out"
        Me.Label8.Top = 0.6456693!
        Me.Label8.Width = 0.729134!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.2813812!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.02800012!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.ShrinkToFit = True
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right; white-space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowr" & _
            "ap"
        Me.Text14.Text = "Powered by Northwind Traders® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 7.722!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.02795276!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 7.722048!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.PartNumber2, Me.Description1})
        Me.GroupHeaderSection1.DataField = "PartNumber"
        Me.GroupHeaderSection1.Height = 0.2055556!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'PartNumber2
        '
        Me.PartNumber2.CanGrow = False
        Me.PartNumber2.DataField = "PartNumber"
        Me.PartNumber2.Height = 0.1534722!
        Me.PartNumber2.Left = 0.028!
        Me.PartNumber2.Name = "PartNumber2"
        Me.PartNumber2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.PartNumber2.Text = "PartNumber"
        Me.PartNumber2.Top = 0.03541667!
        Me.PartNumber2.Width = 2.191!
        '
        'Description1
        '
        Me.Description1.CanGrow = False
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1534722!
        Me.Description1.Left = 2.25!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = 0.03541667!
        Me.Description1.Width = 5.5!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SumofQtyIn1, Me.SumofQtyOut1, Me.SumofValueIn1, Me.SumofValueOut1})
        Me.GroupFooterSection1.Height = 0.3326389!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'SumofQtyIn1
        '
        Me.SumofQtyIn1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQtyIn1.CanGrow = False
        Me.SumofQtyIn1.DataField = "QtyIn"
        Me.SumofQtyIn1.Height = 0.1702811!
        Me.SumofQtyIn1.Left = 4.687!
        Me.SumofQtyIn1.Name = "SumofQtyIn1"
        Me.SumofQtyIn1.OutputFormat = resources.GetString("SumofQtyIn1.OutputFormat")
        Me.SumofQtyIn1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofQtyIn1.ShrinkToFit = True
        Me.SumofQtyIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofQtyIn1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQtyIn1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofQtyIn1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQtyIn1.Text = "Sum ({tblInvTrans.QtyIn}, {tblInvTrans.PartNumber})"
        Me.SumofQtyIn1.Top = 0.03680556!
        Me.SumofQtyIn1.Width = 0.73!
        '
        'SumofQtyOut1
        '
        Me.SumofQtyOut1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofQtyOut1.CanGrow = False
        Me.SumofQtyOut1.DataField = "QtyOut"
        Me.SumofQtyOut1.Height = 0.1702811!
        Me.SumofQtyOut1.Left = 5.469!
        Me.SumofQtyOut1.Name = "SumofQtyOut1"
        Me.SumofQtyOut1.OutputFormat = resources.GetString("SumofQtyOut1.OutputFormat")
        Me.SumofQtyOut1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofQtyOut1.ShrinkToFit = True
        Me.SumofQtyOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofQtyOut1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofQtyOut1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofQtyOut1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofQtyOut1.Text = "Sum ({tblInvTrans.QtyOut}, {tblInvTrans.PartNumber})"
        Me.SumofQtyOut1.Top = 0.03680556!
        Me.SumofQtyOut1.Width = 0.7290001!
        '
        'SumofValueIn1
        '
        Me.SumofValueIn1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofValueIn1.CanGrow = False
        Me.SumofValueIn1.DataField = "ValueIn"
        Me.SumofValueIn1.Height = 0.1702811!
        Me.SumofValueIn1.Left = 6.24!
        Me.SumofValueIn1.Name = "SumofValueIn1"
        Me.SumofValueIn1.OutputFormat = resources.GetString("SumofValueIn1.OutputFormat")
        Me.SumofValueIn1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofValueIn1.ShrinkToFit = True
        Me.SumofValueIn1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofValueIn1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofValueIn1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofValueIn1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofValueIn1.Text = "Sum ({tblInvTrans.ValueIn}, {tblInvTrans.PartNumber})"
        Me.SumofValueIn1.Top = 0.03680556!
        Me.SumofValueIn1.Width = 0.7290001!
        '
        'SumofValueOut1
        '
        Me.SumofValueOut1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.SumofValueOut1.CanGrow = False
        Me.SumofValueOut1.DataField = "ValueOut"
        Me.SumofValueOut1.Height = 0.1702811!
        Me.SumofValueOut1.Left = 7.021!
        Me.SumofValueOut1.Name = "SumofValueOut1"
        Me.SumofValueOut1.OutputFormat = resources.GetString("SumofValueOut1.OutputFormat")
        Me.SumofValueOut1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SumofValueOut1.ShrinkToFit = True
        Me.SumofValueOut1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-shrink-to-fit: true; ddo-wrap-mode: nowrap"
        Me.SumofValueOut1.SummaryGroup = "GroupHeaderSection1"
        Me.SumofValueOut1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.Group
        Me.SumofValueOut1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.SumofValueOut1.Text = "Sum ({tblInvTrans.ValueOut}, {tblInvTrans.PartNumber})"
        Me.SumofValueOut1.Top = 0.03680556!
        Me.SumofValueOut1.Width = 0.7290001!
        '
        'DsInvTrans1
        '
        Me.DsInvTrans1.DataSetName = "dsInvTrans"
        Me.DsInvTrans1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'StartDate
        '
        Me.StartDate.DefaultValue = ""
        Me.StartDate.Key = "StartDate"
        Me.StartDate.Prompt = Nothing
        Me.StartDate.PromptUser = False
        Me.StartDate.QueryCreated = False
        Me.StartDate.Tag = Nothing
        Me.StartDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'FinishDate
        '
        Me.FinishDate.DefaultValue = ""
        Me.FinishDate.Key = "FinishDate"
        Me.FinishDate.Prompt = Nothing
        Me.FinishDate.PromptUser = False
        Me.FinishDate.QueryCreated = False
        Me.FinishDate.Tag = Nothing
        Me.FinishDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arInvTrans
        '
        Me.MasterReport = False
        Me.DataMember = "tblInvTrans"
        Me.DataSource = Me.DsInvTrans1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1930556!
        Me.PageSettings.Margins.Left = 0.2368056!
        Me.PageSettings.Margins.Right = 0.2381945!
        Me.PageSettings.Margins.Top = 0.1666667!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.StartDate, Me.FinishDate, Me.DecimalPlaces, Me.Footer})
        Me.PrintWidth = 7.791667!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
                    "al; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Date1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Journal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Source1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QtyIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QtyOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TransType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PartNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQtyIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofQtyOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValueIn1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofValueOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsInvTrans1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        '
    End Sub
End Class
End Namespace
