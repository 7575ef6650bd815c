Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arPOSClosing
    Inherits GrapeCity.ActiveReports.SectionReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arPOSClosing))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.dteTimeStamp1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.strInvDocID1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCk1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCC1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decGiftCoup1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decAccount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decDrop1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decOvSht1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decCash1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.decOther1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Label32 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.strOvShtReason1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.SumofdecCash1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecCk1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecCC1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecGiftCoup1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecAccount1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecDrop1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecOvSht1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label10 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label11 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label12 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label13 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label15 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label16 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label17 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label19 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label20 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label21 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label22 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label23 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label24 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label25 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label26 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label27 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label28 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label35 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label36 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label37 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label38 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label39 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label29 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label30 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label31 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.label18 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SumofdecOther1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Label40 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label5 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label8 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label9 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label33 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.DsPOSClosingN1 = New NorreLio.PalladiumEnterprise.dsPOSClosingN()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReportFooter = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strDrawerName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strAssignedUser = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.dteSessionDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.uidSessionID = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strTerminal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strClosedUser = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.dteClosed = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.decOpenVal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.decTotalSales = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.decCloseVal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.decActCloseVal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strOvShtReason = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.dteTimeStamp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strInvDocID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decGiftCoup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decAccount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decDrop1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decOvSht1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decCash1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.decOther1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strOvShtReason1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecCash1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecCk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecCC1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecGiftCoup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecAccount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecDrop1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecOvSht1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumofdecOther1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPOSClosingN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.dteTimeStamp1, Me.strInvDocID1, Me.decCk1, Me.decCC1, Me.decGiftCoup1, Me.decAccount1, Me.decDrop1, Me.decOvSht1, Me.decCash1, Me.decOther1})
        Me.Section3.Height = 0.1479167!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'dteTimeStamp1
        '
        Me.dteTimeStamp1.CanGrow = False
        Me.dteTimeStamp1.DataField = "dteTimeStamp"
        Me.dteTimeStamp1.Height = 0.1284722!
        Me.dteTimeStamp1.Left = 0.08333334!
        Me.dteTimeStamp1.Name = "dteTimeStamp1"
        Me.dteTimeStamp1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.dteTimeStamp1.Text = "dteTimeStamp"
        Me.dteTimeStamp1.Top = 0.0!
        Me.dteTimeStamp1.Width = 1.238667!
        '
        'strInvDocID1
        '
        Me.strInvDocID1.CanGrow = False
        Me.strInvDocID1.DataField = "strInvDocID"
        Me.strInvDocID1.Height = 0.1284722!
        Me.strInvDocID1.Left = 1.739!
        Me.strInvDocID1.Name = "strInvDocID1"
        Me.strInvDocID1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strInvDocID1.Text = "strInvDocID"
        Me.strInvDocID1.Top = 0.0!
        Me.strInvDocID1.Width = 0.8125!
        '
        'decCk1
        '
        Me.decCk1.CanGrow = False
        Me.decCk1.DataField = "decChequeN"
        Me.decCk1.Height = 0.1284722!
        Me.decCk1.Left = 3.874!
        Me.decCk1.Name = "decCk1"
        Me.decCk1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCk1.Text = "decCk"
        Me.decCk1.Top = 0.0!
        Me.decCk1.Width = 0.6979167!
        '
        'decCC1
        '
        Me.decCC1.CanGrow = False
        Me.decCC1.DataField = "decCreditCardN"
        Me.decCC1.Height = 0.1284722!
        Me.decCC1.Left = 4.885!
        Me.decCC1.Name = "decCC1"
        Me.decCC1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCC1.Text = "decCC"
        Me.decCC1.Top = 0.0!
        Me.decCC1.Width = 0.6979167!
        '
        'decGiftCoup1
        '
        Me.decGiftCoup1.CanGrow = False
        Me.decGiftCoup1.DataField = "decGiftCoupN"
        Me.decGiftCoup1.Height = 0.1284722!
        Me.decGiftCoup1.Left = 5.875!
        Me.decGiftCoup1.Name = "decGiftCoup1"
        Me.decGiftCoup1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decGiftCoup1.Text = "decGiftCoup"
        Me.decGiftCoup1.Top = 0.0!
        Me.decGiftCoup1.Width = 0.6979167!
        '
        'decAccount1
        '
        Me.decAccount1.CanGrow = False
        Me.decAccount1.DataField = "decOnAccountN"
        Me.decAccount1.Height = 0.1284722!
        Me.decAccount1.Left = 6.875!
        Me.decAccount1.Name = "decAccount1"
        Me.decAccount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decAccount1.Text = "decAccount"
        Me.decAccount1.Top = 0.0!
        Me.decAccount1.Width = 0.6979167!
        '
        'decDrop1
        '
        Me.decDrop1.CanGrow = False
        Me.decDrop1.DataField = "decDropN"
        Me.decDrop1.Height = 0.1284722!
        Me.decDrop1.Left = 8.877001!
        Me.decDrop1.Name = "decDrop1"
        Me.decDrop1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decDrop1.Text = "decDrop"
        Me.decDrop1.Top = 0.0!
        Me.decDrop1.Width = 0.6979167!
        '
        'decOvSht1
        '
        Me.decOvSht1.CanGrow = False
        Me.decOvSht1.DataField = "decOvShtN"
        Me.decOvSht1.Height = 0.1284722!
        Me.decOvSht1.Left = 9.844001!
        Me.decOvSht1.Name = "decOvSht1"
        Me.decOvSht1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decOvSht1.Text = "decOvSht"
        Me.decOvSht1.Top = 0.0!
        Me.decOvSht1.Width = 0.6979167!
        '
        'decCash1
        '
        Me.decCash1.CanGrow = False
        Me.decCash1.DataField = "decCashN"
        Me.decCash1.Height = 0.1284722!
        Me.decCash1.Left = 2.875!
        Me.decCash1.Name = "decCash1"
        Me.decCash1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decCash1.Text = "decCash"
        Me.decCash1.Top = 0.0!
        Me.decCash1.Width = 0.6979167!
        '
        'decOther1
        '
        Me.decOther1.CanGrow = False
        Me.decOther1.DataField = "decOtherN"
        Me.decOther1.Height = 0.1284722!
        Me.decOther1.Left = 7.874001!
        Me.decOther1.Name = "decOther1"
        Me.decOther1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.decOther1.Text = "decOther"
        Me.decOther1.Top = 0.0!
        Me.decOther1.Width = 0.6979167!
        '
        'Section1
        '
        Me.Section1.Height = 0.1111111!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Label32, Me.strOvShtReason1, Me.Text12, Me.SumofdecCash1, Me.SumofdecCk1, Me.SumofdecCC1, Me.SumofdecGiftCoup1, Me.SumofdecAccount1, Me.SumofdecDrop1, Me.SumofdecOvSht1, Me.Text21, Me.Text22, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Label19, Me.Label20, Me.Label21, Me.Label22, Me.Label23, Me.Label24, Me.Label25, Me.Label26, Me.Label27, Me.Label28, Me.Label35, Me.Label36, Me.Label37, Me.Label38, Me.Label39, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.TextBox5, Me.TextBox7, Me.TextBox9, Me.TextBox10, Me.TextBox11, Me.TextBox12, Me.Label29, Me.Label30, Me.Label31, Me.label18, Me.SumofdecOther1, Me.Label40, Me.TextBox13})
        Me.Section4.Height = 3.789667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Label32
        '
        Me.Label32.Height = 1.622667!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 0.125!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Label32.Text = ""
        Me.Label32.Top = 1.562!
        Me.Label32.Width = 3.031667!
        '
        'strOvShtReason1
        '
        Me.strOvShtReason1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.strOvShtReason1.Border.LeftStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.strOvShtReason1.Border.RightStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.strOvShtReason1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.strOvShtReason1.CanGrow = False
        Me.strOvShtReason1.DataField = "=param:strOvShtReason"
        Me.strOvShtReason1.Height = 0.6423611!
        Me.strOvShtReason1.Left = 0.125!
        Me.strOvShtReason1.Name = "strOvShtReason1"
        Me.strOvShtReason1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.strOvShtReason1.Text = Nothing
        Me.strOvShtReason1.Top = 0.5833333!
        Me.strOvShtReason1.Width = 10.437!
        '
        'Text12
        '
        Me.Text12.Height = 0.1534722!
        Me.Text12.HyperLink = Nothing
        Me.Text12.Left = 0.111!
        Me.Text12.Name = "Text12"
        Me.Text12.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left"
        Me.Text12.Text = "Over / Short Reason (Notes):"
        Me.Text12.Top = 0.333!
        Me.Text12.Width = 1.916667!
        '
        'SumofdecCash1
        '
        Me.SumofdecCash1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecCash1.CanGrow = False
        Me.SumofdecCash1.DataField = "decCashN"
        Me.SumofdecCash1.Height = 0.1597222!
        Me.SumofdecCash1.Left = 2.875!
        Me.SumofdecCash1.Name = "SumofdecCash1"
        Me.SumofdecCash1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofdecCash1.SummaryGroup = "null"
        Me.SumofdecCash1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofdecCash1.Text = "Sum"
        Me.SumofdecCash1.Top = 0.062!
        Me.SumofdecCash1.Width = 0.6979167!
        '
        'SumofdecCk1
        '
        Me.SumofdecCk1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecCk1.CanGrow = False
        Me.SumofdecCk1.DataField = "decChequeN"
        Me.SumofdecCk1.Height = 0.1597222!
        Me.SumofdecCk1.Left = 3.875!
        Me.SumofdecCk1.Name = "SumofdecCk1"
        Me.SumofdecCk1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofdecCk1.SummaryGroup = "null"
        Me.SumofdecCk1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofdecCk1.Text = "Sum"
        Me.SumofdecCk1.Top = 0.062!
        Me.SumofdecCk1.Width = 0.6979167!
        '
        'SumofdecCC1
        '
        Me.SumofdecCC1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecCC1.CanGrow = False
        Me.SumofdecCC1.DataField = "decCreditCardN"
        Me.SumofdecCC1.Height = 0.1597222!
        Me.SumofdecCC1.Left = 4.875!
        Me.SumofdecCC1.Name = "SumofdecCC1"
        Me.SumofdecCC1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofdecCC1.SummaryGroup = "null"
        Me.SumofdecCC1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofdecCC1.Text = "Sum"
        Me.SumofdecCC1.Top = 0.062!
        Me.SumofdecCC1.Width = 0.6979167!
        '
        'SumofdecGiftCoup1
        '
        Me.SumofdecGiftCoup1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecGiftCoup1.CanGrow = False
        Me.SumofdecGiftCoup1.DataField = "decGiftCoupN"
        Me.SumofdecGiftCoup1.Height = 0.1597222!
        Me.SumofdecGiftCoup1.Left = 5.927!
        Me.SumofdecGiftCoup1.Name = "SumofdecGiftCoup1"
        Me.SumofdecGiftCoup1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofdecGiftCoup1.SummaryGroup = "null"
        Me.SumofdecGiftCoup1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofdecGiftCoup1.Text = "Sum "
        Me.SumofdecGiftCoup1.Top = 0.062!
        Me.SumofdecGiftCoup1.Width = 0.6979167!
        '
        'SumofdecAccount1
        '
        Me.SumofdecAccount1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecAccount1.CanGrow = False
        Me.SumofdecAccount1.DataField = "decOnAccountN"
        Me.SumofdecAccount1.Height = 0.1597222!
        Me.SumofdecAccount1.Left = 6.875!
        Me.SumofdecAccount1.Name = "SumofdecAccount1"
        Me.SumofdecAccount1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofdecAccount1.SummaryGroup = "null"
        Me.SumofdecAccount1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofdecAccount1.Text = "Sum"
        Me.SumofdecAccount1.Top = 0.062!
        Me.SumofdecAccount1.Width = 0.6979167!
        '
        'SumofdecDrop1
        '
        Me.SumofdecDrop1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecDrop1.CanGrow = False
        Me.SumofdecDrop1.DataField = "decDropN"
        Me.SumofdecDrop1.Height = 0.1597222!
        Me.SumofdecDrop1.Left = 8.875!
        Me.SumofdecDrop1.Name = "SumofdecDrop1"
        Me.SumofdecDrop1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofdecDrop1.SummaryGroup = "null"
        Me.SumofdecDrop1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofdecDrop1.Text = "Sum"
        Me.SumofdecDrop1.Top = 0.062!
        Me.SumofdecDrop1.Width = 0.6979167!
        '
        'SumofdecOvSht1
        '
        Me.SumofdecOvSht1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecOvSht1.CanGrow = False
        Me.SumofdecOvSht1.DataField = "decOvShtN"
        Me.SumofdecOvSht1.Height = 0.1597222!
        Me.SumofdecOvSht1.Left = 9.864!
        Me.SumofdecOvSht1.Name = "SumofdecOvSht1"
        Me.SumofdecOvSht1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofdecOvSht1.SummaryGroup = "null"
        Me.SumofdecOvSht1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofdecOvSht1.Text = "Sum"
        Me.SumofdecOvSht1.Top = 0.06200001!
        Me.SumofdecOvSht1.Width = 0.6979167!
        '
        'Text21
        '
        Me.Text21.Height = 1.293667!
        Me.Text21.HyperLink = Nothing
        Me.Text21.Left = 4.687!
        Me.Text21.Name = "Text21"
        Me.Text21.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Text21.Text = ""
        Me.Text21.Top = 1.562!
        Me.Text21.Width = 2.333!
        '
        'Text22
        '
        Me.Text22.Height = 1.438!
        Me.Text22.HyperLink = Nothing
        Me.Text22.Left = 8.312!
        Me.Text22.Name = "Text22"
        Me.Text22.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" &
    "lign: left; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Text22.Text = ""
        Me.Text22.Top = 1.562!
        Me.Text22.Width = 2.25!
        '
        'Label10
        '
        Me.Label10.Height = 0.15!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.125!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label10.Text = "Cashier:"
        Me.Label10.Top = 2.025!
        Me.Label10.Width = 0.915!
        '
        'Label11
        '
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 0.125!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label11.Text = "Session Date:"
        Me.Label11.Top = 2.175!
        Me.Label11.Width = 0.915!
        '
        'Label12
        '
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.125!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label12.Text = "Drawer Name:"
        Me.Label12.Top = 1.875!
        Me.Label12.Width = 0.915!
        '
        'Label13
        '
        Me.Label13.Height = 0.15!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.125!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label13.Text = "Session ID:"
        Me.Label13.Top = 2.325!
        Me.Label13.Width = 0.915!
        '
        'Label14
        '
        Me.Label14.Height = 0.15!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.125!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label14.Text = "Terminal:"
        Me.Label14.Top = 2.475!
        Me.Label14.Width = 0.915!
        '
        'Label15
        '
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 0.125!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label15.Text = "Closed By:"
        Me.Label15.Top = 2.625!
        Me.Label15.Width = 0.915!
        '
        'Label16
        '
        Me.Label16.Height = 0.15!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 0.125!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label16.Text = "Closed:"
        Me.Label16.Top = 2.775!
        Me.Label16.Width = 0.915!
        '
        'Label17
        '
        Me.Label17.DataField = "=param:strAssignedUser"
        Me.Label17.Height = 0.15!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.98!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label17.Text = "Drawer Name:"
        Me.Label17.Top = 2.025!
        Me.Label17.Width = 2.139!
        '
        'Label19
        '
        Me.Label19.DataField = "=param:strDrawerName"
        Me.Label19.Height = 0.15!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.9800001!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label19.Text = "Drawer Name:"
        Me.Label19.Top = 1.875!
        Me.Label19.Width = 2.139!
        '
        'Label20
        '
        Me.Label20.DataField = "=param:uidSessionID"
        Me.Label20.Height = 0.15!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 0.98!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label20.Text = "Drawer Name:"
        Me.Label20.Top = 2.325!
        Me.Label20.Width = 2.139!
        '
        'Label21
        '
        Me.Label21.DataField = "=param:strTerminal"
        Me.Label21.Height = 0.15!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.9800001!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label21.Text = "Drawer Name:"
        Me.Label21.Top = 2.475!
        Me.Label21.Width = 2.139!
        '
        'Label22
        '
        Me.Label22.DataField = "=param:strClosedUser"
        Me.Label22.Height = 0.15!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.98!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label22.Text = "Drawer Name:"
        Me.Label22.Top = 2.625!
        Me.Label22.Width = 2.139!
        '
        'Label23
        '
        Me.Label23.DataField = "=param:dteClosed"
        Me.Label23.Height = 0.15!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 0.98!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label23.Text = "Drawer Name:"
        Me.Label23.Top = 2.775!
        Me.Label23.Width = 2.145!
        '
        'Label24
        '
        Me.Label24.Height = 0.15!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 4.687!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label24.Text = "Opening Cash:"
        Me.Label24.Top = 1.875!
        Me.Label24.Width = 1.124!
        '
        'Label25
        '
        Me.Label25.Height = 0.15!
        Me.Label25.HyperLink = Nothing
        Me.Label25.Left = 4.687!
        Me.Label25.Name = "Label25"
        Me.Label25.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label25.Text = "Total Sales:"
        Me.Label25.Top = 2.025!
        Me.Label25.Width = 1.124!
        '
        'Label26
        '
        Me.Label26.Height = 0.15!
        Me.Label26.HyperLink = Nothing
        Me.Label26.Left = 4.687!
        Me.Label26.Name = "Label26"
        Me.Label26.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label26.Text = "Actual Closing Value:"
        Me.Label26.Top = 2.325!
        Me.Label26.Width = 1.124!
        '
        'Label27
        '
        Me.Label27.Height = 0.15!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 4.687!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label27.Text = "Closing Value:"
        Me.Label27.Top = 2.175!
        Me.Label27.Width = 1.124!
        '
        'Label28
        '
        Me.Label28.Height = 0.15!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 4.687!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label28.Text = "Variance (Ov/Sht):"
        Me.Label28.Top = 2.475!
        Me.Label28.Width = 1.124!
        '
        'Label35
        '
        Me.Label35.Height = 0.15!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 8.311!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label35.Text = "Cheque:"
        Me.Label35.Top = 2.025!
        Me.Label35.Width = 1.0!
        '
        'Label36
        '
        Me.Label36.Height = 0.15!
        Me.Label36.HyperLink = Nothing
        Me.Label36.Left = 8.312!
        Me.Label36.Name = "Label36"
        Me.Label36.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label36.Text = "Cash:"
        Me.Label36.Top = 1.875!
        Me.Label36.Width = 1.0!
        '
        'Label37
        '
        Me.Label37.Height = 0.15!
        Me.Label37.HyperLink = Nothing
        Me.Label37.Left = 8.311!
        Me.Label37.Name = "Label37"
        Me.Label37.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label37.Text = "Credit Card:"
        Me.Label37.Top = 2.175!
        Me.Label37.Width = 1.0!
        '
        'Label38
        '
        Me.Label38.Height = 0.15!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 8.311!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label38.Text = "Gift/Coupon:"
        Me.Label38.Top = 2.325!
        Me.Label38.Width = 1.0!
        '
        'Label39
        '
        Me.Label39.Height = 0.15!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 8.311!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label39.Text = "Account:"
        Me.Label39.Top = 2.475!
        Me.Label39.Width = 1.0!
        '
        'TextBox1
        '
        Me.TextBox1.DataField = "=param:decOpenVal"
        Me.TextBox1.Height = 0.15!
        Me.TextBox1.Left = 5.941!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox1.Text = "TextBox1"
        Me.TextBox1.Top = 1.875!
        Me.TextBox1.Width = 1.0!
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "=param:decTotalSales"
        Me.TextBox2.Height = 0.15!
        Me.TextBox2.Left = 5.941!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox2.Text = "TextBox1"
        Me.TextBox2.Top = 2.025!
        Me.TextBox2.Width = 1.0!
        '
        'TextBox3
        '
        Me.TextBox3.DataField = "=param:decCloseVal"
        Me.TextBox3.Height = 0.15!
        Me.TextBox3.Left = 5.941!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox3.Text = "TextBox1"
        Me.TextBox3.Top = 2.175!
        Me.TextBox3.Width = 1.0!
        '
        'TextBox4
        '
        Me.TextBox4.DataField = "=param:decActCloseVal"
        Me.TextBox4.Height = 0.15!
        Me.TextBox4.Left = 5.941!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox4.Text = "TextBox1"
        Me.TextBox4.Top = 2.325!
        Me.TextBox4.Width = 1.0!
        '
        'TextBox5
        '
        Me.TextBox5.DataField = "decOvShtN"
        Me.TextBox5.Height = 0.15!
        Me.TextBox5.Left = 5.941!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox5.SummaryGroup = "null"
        Me.TextBox5.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox5.Text = "TextBox1"
        Me.TextBox5.Top = 2.475!
        Me.TextBox5.Width = 1.0!
        '
        'TextBox7
        '
        Me.TextBox7.DataField = "decCashNVar"
        Me.TextBox7.Height = 0.15!
        Me.TextBox7.Left = 9.396!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox7.SummaryGroup = "null"
        Me.TextBox7.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox7.Text = "TextBox1"
        Me.TextBox7.Top = 1.875!
        Me.TextBox7.Width = 1.0!
        '
        'TextBox9
        '
        Me.TextBox9.DataField = "decChequeNVar"
        Me.TextBox9.Height = 0.15!
        Me.TextBox9.Left = 9.396!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox9.SummaryGroup = "null"
        Me.TextBox9.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox9.Text = "TextBox1"
        Me.TextBox9.Top = 2.025!
        Me.TextBox9.Width = 1.0!
        '
        'TextBox10
        '
        Me.TextBox10.DataField = "decCreditCardNVar"
        Me.TextBox10.Height = 0.15!
        Me.TextBox10.Left = 9.396!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox10.SummaryGroup = "null"
        Me.TextBox10.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox10.Text = "TextBox1"
        Me.TextBox10.Top = 2.175!
        Me.TextBox10.Width = 1.0!
        '
        'TextBox11
        '
        Me.TextBox11.DataField = "decOnAccountNVar"
        Me.TextBox11.Height = 0.15!
        Me.TextBox11.Left = 9.396!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox11.SummaryGroup = "null"
        Me.TextBox11.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox11.Text = "TextBox1"
        Me.TextBox11.Top = 2.475!
        Me.TextBox11.Width = 1.0!
        '
        'TextBox12
        '
        Me.TextBox12.DataField = "decGiftCoupNVar"
        Me.TextBox12.Height = 0.15!
        Me.TextBox12.Left = 9.396!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox12.SummaryGroup = "null"
        Me.TextBox12.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox12.Text = "TextBox1"
        Me.TextBox12.Top = 2.325!
        Me.TextBox12.Width = 1.0!
        '
        'Label29
        '
        Me.Label29.Height = 0.15!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.125!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-size: 8.25pt; font-weight: bold; white-space: nowrap; ddo-char-set: 0; ddo-s" &
    "hrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Label29.Text = "Drawer Info:"
        Me.Label29.Top = 1.562!
        Me.Label29.Width = 1.0!
        '
        'Label30
        '
        Me.Label30.Height = 0.15!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 4.687!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-size: 8.25pt; font-weight: bold; white-space: nowrap; ddo-char-set: 0; ddo-s" &
    "hrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Label30.Text = "Drawer Summary:"
        Me.Label30.Top = 1.562!
        Me.Label30.Width = 1.179!
        '
        'Label31
        '
        Me.Label31.Height = 0.15!
        Me.Label31.HyperLink = Nothing
        Me.Label31.Left = 8.312!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "font-size: 8.25pt; font-weight: bold; white-space: nowrap; ddo-char-set: 0; ddo-s" &
    "hrink-to-fit: none; ddo-wrap-mode: nowrap"
        Me.Label31.Text = "Variance Summary:"
        Me.Label31.Top = 1.562!
        Me.Label31.Width = 1.179!
        '
        'label18
        '
        Me.label18.DataField = "param:dteSessionDate"
        Me.label18.Height = 0.15!
        Me.label18.Left = 0.98!
        Me.label18.Name = "label18"
        Me.label18.OutputFormat = resources.GetString("label18.OutputFormat")
        Me.label18.Style = "font-size: 8pt; text-align: left; white-space: nowrap; ddo-shrink-to-fit: none; d" &
    "do-wrap-mode: nowrap"
        Me.label18.Text = Nothing
        Me.label18.Top = 2.175!
        Me.label18.Width = 2.139!
        '
        'SumofdecOther1
        '
        Me.SumofdecOther1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.SumofdecOther1.CanGrow = False
        Me.SumofdecOther1.DataField = "decOtherN"
        Me.SumofdecOther1.Height = 0.1597222!
        Me.SumofdecOther1.Left = 7.875!
        Me.SumofdecOther1.Name = "SumofdecOther1"
        Me.SumofdecOther1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right"
        Me.SumofdecOther1.SummaryGroup = "null"
        Me.SumofdecOther1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.SumofdecOther1.Text = "Sum"
        Me.SumofdecOther1.Top = 0.06200001!
        Me.SumofdecOther1.Width = 0.6979167!
        '
        'Label40
        '
        Me.Label40.Height = 0.15!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 8.312!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "font-size: 8pt; white-space: nowrap; ddo-shrink-to-fit: none; ddo-wrap-mode: nowr" &
    "ap"
        Me.Label40.Text = "Other:"
        Me.Label40.Top = 2.625!
        Me.Label40.Width = 1.0!
        '
        'TextBox13
        '
        Me.TextBox13.DataField = "decOtherNVar"
        Me.TextBox13.Height = 0.15!
        Me.TextBox13.Left = 9.396!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-shrink-to-fit: none; " &
    "ddo-wrap-mode: nowrap"
        Me.TextBox13.SummaryGroup = "null"
        Me.TextBox13.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.GrandTotal
        Me.TextBox13.Text = "TextBox1"
        Me.TextBox13.Top = 2.625!
        Me.TextBox13.Width = 1.0!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text3, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label33})
        Me.Section2.Height = 0.765!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2291667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" &
    "align: left"
        Me.CoName1.Text = "'= rpt.mpCoName"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 5.416667!
        '
        'Text3
        '
        Me.Text3.Height = 0.1534722!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.08333334!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text3.Text = "POS Drawer Closing"
        Me.Text3.Top = 0.3333333!
        Me.Text3.Width = 3.666667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.2!
        Me.ReportInfo1.Left = 8.192!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 2.35!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label1.Height = 0.15!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.08299994!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Entry Time"
        Me.Label1.Top = 0.565!
        Me.Label1.Width = 1.239!
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.687!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Invoice Number"
        Me.Label2.Top = 0.562!
        Me.Label2.Width = 0.8649998!
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label3.Height = 0.15!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 2.875!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right"
        Me.Label3.Text = "Cash"
        Me.Label3.Top = 0.562!
        Me.Label3.Width = 0.698!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.875!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Cheque"
        Me.Label4.Top = 0.562!
        Me.Label4.Width = 0.697!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 4.875!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Credit"
        Me.Label5.Top = 0.562!
        Me.Label5.Width = 0.697!
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 5.875!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Gift / Coupon"
        Me.Label6.Top = 0.562!
        Me.Label6.Width = 0.697!
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.875!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Account"
        Me.Label7.Top = 0.562!
        Me.Label7.Width = 0.697!
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 8.877001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right"
        Me.Label8.Text = "Drop"
        Me.Label8.Top = 0.565!
        Me.Label8.Width = 0.697!
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 9.896001!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; text-align: right"
        Me.Label9.Text = "Over / Short"
        Me.Label9.Top = 0.565!
        Me.Label9.Width = 0.6459999!
        '
        'Label33
        '
        Me.Label33.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Label33.Height = 0.15!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 7.875!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-size: 8pt; text-align: right"
        Me.Label33.Text = "Other"
        Me.Label33.Top = 0.562!
        Me.Label33.Width = 0.697!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 6.625!
        Me.Text14.Name = "Text14"
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; tex" &
    "t-align: right"
        Me.Text14.Text = "Powered by Northwind Systems Inc® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.037!
        Me.Text14.Width = 3.916667!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On : {RunDateTime:}"
        Me.ReportInfo2.Height = 0.2!
        Me.ReportInfo2.Left = 0.0!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = "font-size: 8pt"
        Me.ReportInfo2.Top = 0.037!
        Me.ReportInfo2.Width = 2.979!
        '
        'DsPOSClosingN1
        '
        Me.DsPOSClosingN1.DataSetName = "dsPOSClosingN"
        Me.DsPOSClosingN1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'strDrawerName
        '
        Me.strDrawerName.DefaultValue = ""
        Me.strDrawerName.Key = "strDrawerName"
        Me.strDrawerName.Prompt = Nothing
        Me.strDrawerName.PromptUser = False
        Me.strDrawerName.QueryCreated = False
        Me.strDrawerName.Tag = Nothing
        Me.strDrawerName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strAssignedUser
        '
        Me.strAssignedUser.DefaultValue = ""
        Me.strAssignedUser.Key = "strAssignedUser"
        Me.strAssignedUser.Prompt = Nothing
        Me.strAssignedUser.PromptUser = False
        Me.strAssignedUser.QueryCreated = False
        Me.strAssignedUser.Tag = Nothing
        Me.strAssignedUser.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'dteSessionDate
        '
        Me.dteSessionDate.DefaultValue = ""
        Me.dteSessionDate.Key = "dteSessionDate"
        Me.dteSessionDate.Prompt = Nothing
        Me.dteSessionDate.PromptUser = False
        Me.dteSessionDate.QueryCreated = False
        Me.dteSessionDate.Tag = Nothing
        Me.dteSessionDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.DateTime
        '
        'uidSessionID
        '
        Me.uidSessionID.DefaultValue = ""
        Me.uidSessionID.Key = "uidSessionID"
        Me.uidSessionID.Prompt = Nothing
        Me.uidSessionID.PromptUser = False
        Me.uidSessionID.QueryCreated = False
        Me.uidSessionID.Tag = Nothing
        Me.uidSessionID.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strTerminal
        '
        Me.strTerminal.DefaultValue = ""
        Me.strTerminal.Key = "strTerminal"
        Me.strTerminal.Prompt = Nothing
        Me.strTerminal.PromptUser = False
        Me.strTerminal.QueryCreated = False
        Me.strTerminal.Tag = Nothing
        Me.strTerminal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strClosedUser
        '
        Me.strClosedUser.DefaultValue = ""
        Me.strClosedUser.Key = "strClosedUser"
        Me.strClosedUser.Prompt = Nothing
        Me.strClosedUser.PromptUser = False
        Me.strClosedUser.QueryCreated = False
        Me.strClosedUser.Tag = Nothing
        Me.strClosedUser.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'dteClosed
        '
        Me.dteClosed.DefaultValue = ""
        Me.dteClosed.Key = "dteClosed"
        Me.dteClosed.Prompt = Nothing
        Me.dteClosed.PromptUser = False
        Me.dteClosed.QueryCreated = False
        Me.dteClosed.Tag = Nothing
        Me.dteClosed.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.DateTime
        '
        'decOpenVal
        '
        Me.decOpenVal.DefaultValue = ""
        Me.decOpenVal.Key = "decOpenVal"
        Me.decOpenVal.Prompt = Nothing
        Me.decOpenVal.PromptUser = False
        Me.decOpenVal.QueryCreated = False
        Me.decOpenVal.Tag = Nothing
        Me.decOpenVal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'decTotalSales
        '
        Me.decTotalSales.DefaultValue = ""
        Me.decTotalSales.Key = "decTotalSales"
        Me.decTotalSales.Prompt = Nothing
        Me.decTotalSales.PromptUser = False
        Me.decTotalSales.QueryCreated = False
        Me.decTotalSales.Tag = Nothing
        Me.decTotalSales.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'decCloseVal
        '
        Me.decCloseVal.DefaultValue = ""
        Me.decCloseVal.Key = "decCloseVal"
        Me.decCloseVal.Prompt = Nothing
        Me.decCloseVal.PromptUser = False
        Me.decCloseVal.QueryCreated = False
        Me.decCloseVal.Tag = Nothing
        Me.decCloseVal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'decActCloseVal
        '
        Me.decActCloseVal.DefaultValue = ""
        Me.decActCloseVal.Key = "decActCloseVal"
        Me.decActCloseVal.Prompt = Nothing
        Me.decActCloseVal.PromptUser = False
        Me.decActCloseVal.QueryCreated = False
        Me.decActCloseVal.Tag = Nothing
        Me.decActCloseVal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strOvShtReason
        '
        Me.strOvShtReason.DefaultValue = ""
        Me.strOvShtReason.Key = "strOvShtReason"
        Me.strOvShtReason.Prompt = Nothing
        Me.strOvShtReason.PromptUser = False
        Me.strOvShtReason.QueryCreated = False
        Me.strOvShtReason.Tag = Nothing
        Me.strOvShtReason.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arPOSClosing
        '
        Me.MasterReport = False
        Me.DataMember = "tblPmtTypeBalances"
        Me.DataSource = Me.DsPOSClosingN1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2180556!
        Me.PageSettings.Margins.Left = 0.1625!
        Me.PageSettings.Margins.Right = 0.1569444!
        Me.PageSettings.Margins.Top = 0.1569444!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.ReportFooter, Me.strDrawerName, Me.strAssignedUser, Me.dteSessionDate, Me.uidSessionID, Me.strTerminal, Me.strClosedUser, Me.dteClosed, Me.decOpenVal, Me.decTotalSales, Me.decCloseVal, Me.decActCloseVal, Me.strOvShtReason})
        Me.PrintWidth = 10.68056!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" &
            "l; font-size: 10pt; color: Black; text-align: left; vertical-align: top; ddo-cha" &
            "r-set: 1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 16pt; font-style: normal; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-style: italic; font-weight: bold", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-size: 13pt; font-style: normal; font-weight: bold", "Heading3", "Normal"))
        CType(Me.dteTimeStamp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strInvDocID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCC1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decGiftCoup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decAccount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decDrop1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decOvSht1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decCash1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.decOther1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strOvShtReason1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecCash1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecCk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecCC1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecGiftCoup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecAccount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecDrop1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecOvSht1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumofdecOther1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPOSClosingN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents dteTimeStamp1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents strInvDocID1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCash1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCk1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decCC1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decGiftCoup1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decAccount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decDrop1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decOvSht1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents strOvShtReason1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofdecCash1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecCk1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecCC1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecGiftCoup1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecAccount1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecDrop1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofdecOvSht1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label5 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label8 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label9 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label10 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label11 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label12 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label13 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label17 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label23 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label24 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label25 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label26 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label27 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label28 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label36 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label37 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label38 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label39 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label29 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label30 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label31 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents label18 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label32 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label33 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents SumofdecOther1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents decOther1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Label40 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsPOSClosingN1 As dsPOSClosingN
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strDrawerName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strAssignedUser As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents dteSessionDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents uidSessionID As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strTerminal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strClosedUser As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents dteClosed As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents decOpenVal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents decTotalSales As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents decCloseVal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents decActCloseVal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strOvShtReason As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label35 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
End Class
End Namespace
