' Lays out and fills a two-period balance sheet report from the tblBalSheet table of a typed
' dataset. The calling code supplies the company name, period captions, currency, footer text and
' decimal places as parameters. ReportStart picks the number format once. The report engine then
' raises Format for each band as rows stream through: group headers name each Type, detail rows
' choose which amount columns show and add qualifying balances into two calculated fields, and
' group footers print Type subtotals. The report footer is the last section added, so it prints
' those two fields only after every detail row has added to them.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' This is a comparative balance sheet bound to tblBalSheet. It groups rows by Type and then by
''' intAccClass, and shows two periods side by side on landscape A4.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arBalSheetComp
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' The event handlers below are bound through Handles clauses on the WithEvents fields that
    ''' InitializeComponent fills, not in this constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by ActiveReports Designer
    'It can be modified using ActiveReports Designer.
    'Do not modify using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposal is left entirely to the base report class.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The detail band, formatted once per row by Section3_Format, which reshows, hides and
    ''' rebordered its amount boxes each time.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BalancePer21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubAccBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BalancePer22 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubAccBalance21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Box1LeftSection3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1RightSection3 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3Section3 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' Report header with no controls and Visible set to False; Section1_Format is attached to it.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents LiabEquity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LiabEquity21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Box1Bottom As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1LeftSection4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1RightSection4 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3Section4 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' Page header repeated on each page with the company name, title, the two "As At" captions and
    ''' page numbering, framed by the same vertical lines used in the other bands.
    ''' </summary>
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text4 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Box1Top As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1Left As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1Right As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' Page footer holding the run timestamp and the Footer parameter text, both spanning the full
    ''' printable width.
    ''' </summary>
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Outer group keyed on Type. A group breaks whenever the key changes between consecutive rows,
    ''' so rows must arrive sorted by Type and then by intAccClass.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Box1LeftGroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1RightGroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTotal21 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Box1LeftGroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1RightGroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' Inner group keyed on intAccClass, while its header prints the AccountClass field. Its footer
    ''' is hidden, so classes get no subtotal line.
    ''' </summary>
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Box1LeftGroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1RightGroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Box1LeftGroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Box1RightGroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.Line
    ''' <summary>
    ''' The six parameters have PromptUser False and defaults of "" or "0". The caller must set
    ''' them, or the captions and footer print blank.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Period2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' Typed dataset bound through DataMember "tblBalSheet". It must supply the fields the handlers
    ''' read: Type, GroupCode, SubAccTotal, Balance, BalancePer2, GLNumber2 and Description.
    ''' </summary>
    Friend WithEvents DsBalSheetComp1 As NorreLio.PalladiumEnterprise.dsBalSheetComp
    ''' <summary>
    ''' Decimal calculated fields with no formula. Their values change only when Section1_Format
    ''' sets them to zero and Section3_Format adds to them.
    ''' </summary>
    Friend WithEvents LiabEquity As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents LiabEquity2 As GrapeCity.ActiveReports.Data.Field
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter

    'NOTE: The following procedure is required by ActiveReports Designer
    'It can be modified using ActiveReports Designer.
    'Do not modify using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBalSheetComp))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BalancePer21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubAccBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BalancePer22 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.SubAccBalance21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Box1LeftSection3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1RightSection3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3Section3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.LiabEquity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LiabEquity21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Box1Bottom = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1LeftSection4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1RightSection4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3Section4 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text4 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Box1Top = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1Left = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1Right = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Box1LeftGroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1RightGroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTotal21 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Box1LeftGroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1RightGroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Box1LeftGroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1RightGroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Box1LeftGroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Box1RightGroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Period2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsBalSheetComp1 = New NorreLio.PalladiumEnterprise.dsBalSheetComp()
        Me.LiabEquity = New GrapeCity.ActiveReports.Data.Field()
        Me.LiabEquity2 = New GrapeCity.ActiveReports.Data.Field()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BalancePer21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BalancePer22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubAccBalance21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LiabEquity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LiabEquity21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotal21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBalSheetComp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Balance1, Me.Description1, Me.Balance2, Me.BalancePer21, Me.SubAccBalance1, Me.BalancePer22, Me.SubAccBalance21, Me.Box1LeftSection3, Me.Box1RightSection3, Me.Line3Section3})
        Me.Section3.Height = 0.1574803!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.Height = 0.1771654!
        Me.Balance1.Left = 5.583333!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.OutputFormat = resources.GetString("Balance1.OutputFormat")
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = -0.03149606!
        Me.Balance1.Width = 1.736111!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1771654!
        Me.Description1.Left = 0.4165354!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = -0.03149606!
        Me.Description1.Width = 3.250465!
        '
        'Balance2
        '
        Me.Balance2.CanGrow = False
        Me.Balance2.DataField = "Balance"
        Me.Balance2.Height = 0.1771654!
        Me.Balance2.Left = 3.667!
        Me.Balance2.Name = "Balance2"
        Me.Balance2.OutputFormat = resources.GetString("Balance2.OutputFormat")
        Me.Balance2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance2.Text = "Balance"
        Me.Balance2.Top = -0.03149606!
        Me.Balance2.Width = 1.916!
        '
        'BalancePer21
        '
        Me.BalancePer21.CanGrow = False
        Me.BalancePer21.DataField = "BalancePer2"
        Me.BalancePer21.Height = 0.1771654!
        Me.BalancePer21.Left = 7.417!
        Me.BalancePer21.Name = "BalancePer21"
        Me.BalancePer21.OutputFormat = resources.GetString("BalancePer21.OutputFormat")
        Me.BalancePer21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BalancePer21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.BalancePer21.Text = "BalancePer2"
        Me.BalancePer21.Top = -0.03149606!
        Me.BalancePer21.Width = 1.916!
        '
        'SubAccBalance1
        '
        Me.SubAccBalance1.CanGrow = False
        Me.SubAccBalance1.DataField = "SubAccBalance"
        Me.SubAccBalance1.Height = 0.1771654!
        Me.SubAccBalance1.Left = 5.583333!
        Me.SubAccBalance1.Name = "SubAccBalance1"
        Me.SubAccBalance1.OutputFormat = resources.GetString("SubAccBalance1.OutputFormat")
        Me.SubAccBalance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SubAccBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubAccBalance1.Text = "SubAccBalance"
        Me.SubAccBalance1.Top = -0.03149606!
        Me.SubAccBalance1.Width = 1.736111!
        '
        'BalancePer22
        '
        Me.BalancePer22.CanGrow = False
        Me.BalancePer22.DataField = "BalancePer2"
        Me.BalancePer22.Height = 0.1771654!
        Me.BalancePer22.Left = 9.333333!
        Me.BalancePer22.Name = "BalancePer22"
        Me.BalancePer22.OutputFormat = resources.GetString("BalancePer22.OutputFormat")
        Me.BalancePer22.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BalancePer22.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.BalancePer22.Text = "BalancePer2"
        Me.BalancePer22.Top = -0.03149606!
        Me.BalancePer22.Width = 1.736111!
        '
        'SubAccBalance21
        '
        Me.SubAccBalance21.CanGrow = False
        Me.SubAccBalance21.DataField = "SubAccBalance2"
        Me.SubAccBalance21.Height = 0.1771654!
        Me.SubAccBalance21.Left = 9.333333!
        Me.SubAccBalance21.Name = "SubAccBalance21"
        Me.SubAccBalance21.OutputFormat = resources.GetString("SubAccBalance21.OutputFormat")
        Me.SubAccBalance21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SubAccBalance21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubAccBalance21.Text = "SubAccBalance2"
        Me.SubAccBalance21.Top = -0.03149606!
        Me.SubAccBalance21.Width = 1.736111!
        '
        'Box1LeftSection3
        '
        Me.Box1LeftSection3.Height = 0.1598425!
        Me.Box1LeftSection3.Left = 3.666536!
        Me.Box1LeftSection3.LineWeight = 0!
        Me.Box1LeftSection3.Name = "Box1LeftSection3"
        Me.Box1LeftSection3.Top = 0!
        Me.Box1LeftSection3.Width = 0.0001308918!
        Me.Box1LeftSection3.X1 = 3.666667!
        Me.Box1LeftSection3.X2 = 3.666536!
        Me.Box1LeftSection3.Y1 = 0!
        Me.Box1LeftSection3.Y2 = 0.1598425!
        '
        'Box1RightSection3
        '
        Me.Box1RightSection3.Height = 0.1598425!
        Me.Box1RightSection3.Left = 11.16654!
        Me.Box1RightSection3.LineWeight = 0!
        Me.Box1RightSection3.Name = "Box1RightSection3"
        Me.Box1RightSection3.Top = 0!
        Me.Box1RightSection3.Width = 0.0001296997!
        Me.Box1RightSection3.X1 = 11.16667!
        Me.Box1RightSection3.X2 = 11.16654!
        Me.Box1RightSection3.Y1 = 0!
        Me.Box1RightSection3.Y2 = 0.1598425!
        '
        'Line3Section3
        '
        Me.Line3Section3.Height = 0.1598425!
        Me.Line3Section3.Left = 7.416536!
        Me.Line3Section3.LineWeight = 2.0!
        Me.Line3Section3.Name = "Line3Section3"
        Me.Line3Section3.Top = 0!
        Me.Line3Section3.Width = 0.0001311302!
        Me.Line3Section3.X1 = 7.416667!
        Me.Line3Section3.X2 = 7.416536!
        Me.Line3Section3.Y1 = 0!
        Me.Line3Section3.Y2 = 0.1598425!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.LiabEquity1, Me.LiabEquity21, Me.Box1Bottom, Me.Box1LeftSection4, Me.Box1RightSection4, Me.Line3Section4})
        Me.Section4.Height = 0.4791667!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.1771654!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.08333334!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.Text1.Text = "LIABILITIES AND EQUITY" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Text1.Top = 0.1666667!
        Me.Text1.Width = 11.16667!
        '
        'LiabEquity1
        '
        Me.LiabEquity1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.LiabEquity1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.LiabEquity1.CanGrow = False
        Me.LiabEquity1.DataField = "=LiabEquity"
        Me.LiabEquity1.Height = 0.1771654!
        Me.LiabEquity1.Left = 5.583!
        Me.LiabEquity1.Name = "LiabEquity1"
        Me.LiabEquity1.OutputFormat = resources.GetString("LiabEquity1.OutputFormat")
        Me.LiabEquity1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LiabEquity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.LiabEquity1.SummaryGroup = "Section1"
        Me.LiabEquity1.Text = "{#LiabEquity}"
        Me.LiabEquity1.Top = 0.1666667!
        Me.LiabEquity1.Width = 1.736!
        '
        'LiabEquity21
        '
        Me.LiabEquity21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.[Double]
        Me.LiabEquity21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.LiabEquity21.CanGrow = False
        Me.LiabEquity21.DataField = "=LiabEquity2"
        Me.LiabEquity21.Height = 0.1771654!
        Me.LiabEquity21.Left = 9.333!
        Me.LiabEquity21.Name = "LiabEquity21"
        Me.LiabEquity21.OutputFormat = resources.GetString("LiabEquity21.OutputFormat")
        Me.LiabEquity21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LiabEquity21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.LiabEquity21.SummaryGroup = "Section1"
        Me.LiabEquity21.Text = "{#LiabEquity2}"
        Me.LiabEquity21.Top = 0.1666667!
        Me.LiabEquity21.Width = 1.736!
        '
        'Box1Bottom
        '
        Me.Box1Bottom.Height = 0!
        Me.Box1Bottom.Left = 3.666667!
        Me.Box1Bottom.LineWeight = 0!
        Me.Box1Bottom.Name = "Box1Bottom"
        Me.Box1Bottom.Top = 0.4159724!
        Me.Box1Bottom.Width = 7.500003!
        Me.Box1Bottom.X1 = 3.666667!
        Me.Box1Bottom.X2 = 11.16667!
        Me.Box1Bottom.Y1 = 0.4159724!
        Me.Box1Bottom.Y2 = 0.4159724!
        '
        'Box1LeftSection4
        '
        Me.Box1LeftSection4.Height = 0.4159724!
        Me.Box1LeftSection4.Left = 3.666667!
        Me.Box1LeftSection4.LineWeight = 0!
        Me.Box1LeftSection4.Name = "Box1LeftSection4"
        Me.Box1LeftSection4.Top = 0!
        Me.Box1LeftSection4.Width = 0!
        Me.Box1LeftSection4.X1 = 3.666667!
        Me.Box1LeftSection4.X2 = 3.666667!
        Me.Box1LeftSection4.Y1 = 0!
        Me.Box1LeftSection4.Y2 = 0.4159724!
        '
        'Box1RightSection4
        '
        Me.Box1RightSection4.Height = 0.4159724!
        Me.Box1RightSection4.Left = 11.16667!
        Me.Box1RightSection4.LineWeight = 0!
        Me.Box1RightSection4.Name = "Box1RightSection4"
        Me.Box1RightSection4.Top = 0!
        Me.Box1RightSection4.Width = 0!
        Me.Box1RightSection4.X1 = 11.16667!
        Me.Box1RightSection4.X2 = 11.16667!
        Me.Box1RightSection4.Y1 = 0!
        Me.Box1RightSection4.Y2 = 0.4159724!
        '
        'Line3Section4
        '
        Me.Line3Section4.Height = 0.4159721!
        Me.Line3Section4.Left = 7.416667!
        Me.Line3Section4.LineWeight = 2.0!
        Me.Line3Section4.Name = "Line3Section4"
        Me.Line3Section4.Top = 0!
        Me.Line3Section4.Width = 0!
        Me.Line3Section4.X1 = 7.416667!
        Me.Line3Section4.X2 = 7.416667!
        Me.Line3Section4.Y1 = 0!
        Me.Line3Section4.Y2 = 0.4159721!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.Text3, Me.Text4, Me.Box1Top, Me.Box1Left, Me.Box1Right, Me.Line1, Me.Line3, Me.ReportInfo1})
        Me.Section2.Height = 1.013194!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 11.16667!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Comparative Balance Sheet "" + param:Currency"
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.083!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Comparative Balance Sheet [Currency]"
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 11.167!
        '
        'Text3
        '
        Me.Text3.DataField = "=""As At: "" + param:Period1"
        Me.Text3.Height = 0.1534722!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 5.583!
        Me.Text3.Name = "Text3"
        Me.Text3.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text3.Text = "As At: [Period1]"
        Me.Text3.Top = 0.823!
        Me.Text3.Width = 1.750333!
        '
        'Text4
        '
        Me.Text4.DataField = "=""As At: "" + param:Period2"
        Me.Text4.Height = 0.1534722!
        Me.Text4.HyperLink = Nothing
        Me.Text4.Left = 9.333!
        Me.Text4.Name = "Text4"
        Me.Text4.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text4.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text4.Text = "As At: [Period2]"
        Me.Text4.Top = 0.823!
        Me.Text4.Width = 1.750333!
        '
        'Box1Top
        '
        Me.Box1Top.Height = 0!
        Me.Box1Top.Left = 3.667!
        Me.Box1Top.LineWeight = 0!
        Me.Box1Top.Name = "Box1Top"
        Me.Box1Top.Top = 0.74!
        Me.Box1Top.Width = 7.5!
        Me.Box1Top.X1 = 3.667!
        Me.Box1Top.X2 = 11.167!
        Me.Box1Top.Y1 = 0.74!
        Me.Box1Top.Y2 = 0.74!
        '
        'Box1Left
        '
        Me.Box1Left.Height = 0.2736113!
        Me.Box1Left.Left = 3.666667!
        Me.Box1Left.LineWeight = 0!
        Me.Box1Left.Name = "Box1Left"
        Me.Box1Left.Top = 0.7396667!
        Me.Box1Left.Width = 0!
        Me.Box1Left.X1 = 3.666667!
        Me.Box1Left.X2 = 3.666667!
        Me.Box1Left.Y1 = 0.7396667!
        Me.Box1Left.Y2 = 1.013278!
        '
        'Box1Right
        '
        Me.Box1Right.Height = 0.2736113!
        Me.Box1Right.Left = 11.16667!
        Me.Box1Right.LineWeight = 0!
        Me.Box1Right.Name = "Box1Right"
        Me.Box1Right.Top = 0.7396667!
        Me.Box1Right.Width = 0!
        Me.Box1Right.X1 = 11.16667!
        Me.Box1Right.X2 = 11.16667!
        Me.Box1Right.Y1 = 0.7396667!
        Me.Box1Right.Y2 = 1.013278!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 3.75!
        Me.Line1.LineWeight = 2.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.9896667!
        Me.Line1.Width = 7.33333!
        Me.Line1.X1 = 3.75!
        Me.Line1.X2 = 11.08333!
        Me.Line1.Y1 = 0.9896667!
        Me.Line1.Y2 = 0.9896667!
        '
        'Line3
        '
        Me.Line3.Height = 0.190278!
        Me.Line3.Left = 7.416667!
        Me.Line3.LineWeight = 2.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.823!
        Me.Line3.Width = 0!
        Me.Line3.X1 = 7.416667!
        Me.Line3.X2 = 7.416667!
        Me.Line3.Y1 = 0.823!
        Me.Line3.Y2 = 1.013278!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.083!
        Me.ReportInfo1.Width = 11.16717!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.ReportInfo2, Me.Text14})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.1534722!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Northwind Systems Inc.® - ©2017 (www.northwind.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 11.167!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.083!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.083!
        Me.ReportInfo2.Width = 11.167!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1, Me.Box1LeftGroupHeaderSection1, Me.Box1RightGroupHeaderSection1, Me.Line3GroupHeaderSection1})
        Me.GroupHeaderSection1.DataField = "Type"
        Me.GroupHeaderSection1.Height = 0.1638889!
        Me.GroupHeaderSection1.KeepTogether = True
        Me.GroupHeaderSection1.Name = "GroupHeaderSection1"
        '
        'GroupNameType1
        '
        Me.GroupNameType1.CanGrow = False
        Me.GroupNameType1.DataField = "Type"
        Me.GroupNameType1.Height = 0.1597222!
        Me.GroupNameType1.Left = 0.08333334!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0!
        Me.GroupNameType1.Width = 11.16667!
        '
        'Box1LeftGroupHeaderSection1
        '
        Me.Box1LeftGroupHeaderSection1.Height = 0.1638889!
        Me.Box1LeftGroupHeaderSection1.Left = 3.666667!
        Me.Box1LeftGroupHeaderSection1.LineWeight = 0!
        Me.Box1LeftGroupHeaderSection1.Name = "Box1LeftGroupHeaderSection1"
        Me.Box1LeftGroupHeaderSection1.Top = 0!
        Me.Box1LeftGroupHeaderSection1.Width = 0!
        Me.Box1LeftGroupHeaderSection1.X1 = 3.666667!
        Me.Box1LeftGroupHeaderSection1.X2 = 3.666667!
        Me.Box1LeftGroupHeaderSection1.Y1 = 0!
        Me.Box1LeftGroupHeaderSection1.Y2 = 0.1638889!
        '
        'Box1RightGroupHeaderSection1
        '
        Me.Box1RightGroupHeaderSection1.Height = 0.1638889!
        Me.Box1RightGroupHeaderSection1.Left = 11.16667!
        Me.Box1RightGroupHeaderSection1.LineWeight = 0!
        Me.Box1RightGroupHeaderSection1.Name = "Box1RightGroupHeaderSection1"
        Me.Box1RightGroupHeaderSection1.Top = 0!
        Me.Box1RightGroupHeaderSection1.Width = 0!
        Me.Box1RightGroupHeaderSection1.X1 = 11.16667!
        Me.Box1RightGroupHeaderSection1.X2 = 11.16667!
        Me.Box1RightGroupHeaderSection1.Y1 = 0!
        Me.Box1RightGroupHeaderSection1.Y2 = 0.1638889!
        '
        'Line3GroupHeaderSection1
        '
        Me.Line3GroupHeaderSection1.Height = 0.1638889!
        Me.Line3GroupHeaderSection1.Left = 7.416667!
        Me.Line3GroupHeaderSection1.LineWeight = 2.0!
        Me.Line3GroupHeaderSection1.Name = "Line3GroupHeaderSection1"
        Me.Line3GroupHeaderSection1.Top = 0!
        Me.Line3GroupHeaderSection1.Width = 0!
        Me.Line3GroupHeaderSection1.X1 = 7.416667!
        Me.Line3GroupHeaderSection1.X2 = 7.416667!
        Me.Line3GroupHeaderSection1.Y1 = 0!
        Me.Line3GroupHeaderSection1.Y2 = 0.1638889!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text7, Me.Grouptotal1, Me.GroupTotal21, Me.Box1LeftGroupFooterSection1, Me.Box1RightGroupFooterSection1, Me.Line3GroupFooterSection1})
        Me.GroupFooterSection1.Height = 0.3763889!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Text7
        '
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.08333334!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.Text7.Text = "TOTAL " & Global.Microsoft.VisualBasic.ChrW(10) & "GroupName ({tblBalSheet.Type})"
        Me.Text7.Top = 0.08333334!
        Me.Text7.Width = 11.16667!
        '
        'Grouptotal1
        '
        Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.CanGrow = False
        Me.Grouptotal1.DataField = "Balance"
        Me.Grouptotal1.Height = 0.1536667!
        Me.Grouptotal1.Left = 5.583!
        Me.Grouptotal1.Name = "Grouptotal1"
        Me.Grouptotal1.OutputFormat = resources.GetString("Grouptotal1.OutputFormat")
        Me.Grouptotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.None
        Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Grouptotal1.Text = "{#Grouptotal}"
        Me.Grouptotal1.Top = 0.08333334!
        Me.Grouptotal1.Width = 1.736!
        '
        'GroupTotal21
        '
        Me.GroupTotal21.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupTotal21.CanGrow = False
        Me.GroupTotal21.DataField = "BalancePer2"
        Me.GroupTotal21.Height = 0.1536667!
        Me.GroupTotal21.Left = 9.333!
        Me.GroupTotal21.Name = "GroupTotal21"
        Me.GroupTotal21.OutputFormat = resources.GetString("GroupTotal21.OutputFormat")
        Me.GroupTotal21.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupTotal21.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.GroupTotal21.SummaryGroup = "GroupHeaderSection1"
        Me.GroupTotal21.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.None
        Me.GroupTotal21.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotal21.Text = "{#GroupTotal2}"
        Me.GroupTotal21.Top = 0.08333334!
        Me.GroupTotal21.Width = 1.736!
        '
        'Box1LeftGroupFooterSection1
        '
        Me.Box1LeftGroupFooterSection1.Height = 0.3868056!
        Me.Box1LeftGroupFooterSection1.Left = 3.666667!
        Me.Box1LeftGroupFooterSection1.LineWeight = 0!
        Me.Box1LeftGroupFooterSection1.Name = "Box1LeftGroupFooterSection1"
        Me.Box1LeftGroupFooterSection1.Top = 0!
        Me.Box1LeftGroupFooterSection1.Width = 0!
        Me.Box1LeftGroupFooterSection1.X1 = 3.666667!
        Me.Box1LeftGroupFooterSection1.X2 = 3.666667!
        Me.Box1LeftGroupFooterSection1.Y1 = 0!
        Me.Box1LeftGroupFooterSection1.Y2 = 0.3868056!
        '
        'Box1RightGroupFooterSection1
        '
        Me.Box1RightGroupFooterSection1.Height = 0.3868056!
        Me.Box1RightGroupFooterSection1.Left = 11.16667!
        Me.Box1RightGroupFooterSection1.LineWeight = 0!
        Me.Box1RightGroupFooterSection1.Name = "Box1RightGroupFooterSection1"
        Me.Box1RightGroupFooterSection1.Top = 0!
        Me.Box1RightGroupFooterSection1.Width = 0!
        Me.Box1RightGroupFooterSection1.X1 = 11.16667!
        Me.Box1RightGroupFooterSection1.X2 = 11.16667!
        Me.Box1RightGroupFooterSection1.Y1 = 0!
        Me.Box1RightGroupFooterSection1.Y2 = 0.3868056!
        '
        'Line3GroupFooterSection1
        '
        Me.Line3GroupFooterSection1.Height = 0.3868056!
        Me.Line3GroupFooterSection1.Left = 7.416667!
        Me.Line3GroupFooterSection1.LineWeight = 2.0!
        Me.Line3GroupFooterSection1.Name = "Line3GroupFooterSection1"
        Me.Line3GroupFooterSection1.Top = 0!
        Me.Line3GroupFooterSection1.Width = 0!
        Me.Line3GroupFooterSection1.X1 = 7.416667!
        Me.Line3GroupFooterSection1.X2 = 7.416667!
        Me.Line3GroupFooterSection1.Y1 = 0!
        Me.Line3GroupFooterSection1.Y2 = 0.3868056!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1, Me.Box1LeftGroupHeaderSection2, Me.Box1RightGroupHeaderSection2, Me.Line3GroupHeaderSection2})
        Me.GroupHeaderSection2.DataField = "intAccClass"
        Me.GroupHeaderSection2.Height = 0.1968504!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'AccountClass1
        '
        Me.AccountClass1.CanGrow = False
        Me.AccountClass1.DataField = "AccountClass"
        Me.AccountClass1.Height = 0.1534722!
        Me.AccountClass1.Left = 0.25!
        Me.AccountClass1.Name = "AccountClass1"
        Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-align: left"
        Me.AccountClass1.Text = "AccountClass"
        Me.AccountClass1.Top = 0.04724409!
        Me.AccountClass1.Width = 11.0!
        '
        'Box1LeftGroupHeaderSection2
        '
        Me.Box1LeftGroupHeaderSection2.Height = 0.2368056!
        Me.Box1LeftGroupHeaderSection2.Left = 3.666667!
        Me.Box1LeftGroupHeaderSection2.LineWeight = 0!
        Me.Box1LeftGroupHeaderSection2.Name = "Box1LeftGroupHeaderSection2"
        Me.Box1LeftGroupHeaderSection2.Top = 0!
        Me.Box1LeftGroupHeaderSection2.Width = 0!
        Me.Box1LeftGroupHeaderSection2.X1 = 3.666667!
        Me.Box1LeftGroupHeaderSection2.X2 = 3.666667!
        Me.Box1LeftGroupHeaderSection2.Y1 = 0!
        Me.Box1LeftGroupHeaderSection2.Y2 = 0.2368056!
        '
        'Box1RightGroupHeaderSection2
        '
        Me.Box1RightGroupHeaderSection2.Height = 0.2368056!
        Me.Box1RightGroupHeaderSection2.Left = 11.16667!
        Me.Box1RightGroupHeaderSection2.LineWeight = 0!
        Me.Box1RightGroupHeaderSection2.Name = "Box1RightGroupHeaderSection2"
        Me.Box1RightGroupHeaderSection2.Top = 0!
        Me.Box1RightGroupHeaderSection2.Width = 0!
        Me.Box1RightGroupHeaderSection2.X1 = 11.16667!
        Me.Box1RightGroupHeaderSection2.X2 = 11.16667!
        Me.Box1RightGroupHeaderSection2.Y1 = 0!
        Me.Box1RightGroupHeaderSection2.Y2 = 0.2368056!
        '
        'Line3GroupHeaderSection2
        '
        Me.Line3GroupHeaderSection2.Height = 0.2368056!
        Me.Line3GroupHeaderSection2.Left = 7.416667!
        Me.Line3GroupHeaderSection2.LineWeight = 2.0!
        Me.Line3GroupHeaderSection2.Name = "Line3GroupHeaderSection2"
        Me.Line3GroupHeaderSection2.Top = 0!
        Me.Line3GroupHeaderSection2.Width = 0!
        Me.Line3GroupHeaderSection2.X1 = 7.416667!
        Me.Line3GroupHeaderSection2.X2 = 7.416667!
        Me.Line3GroupHeaderSection2.Y1 = 0!
        Me.Line3GroupHeaderSection2.Y2 = 0.2368056!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Box1LeftGroupFooterSection2, Me.Box1RightGroupFooterSection2, Me.Line3GroupFooterSection2})
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'Box1LeftGroupFooterSection2
        '
        Me.Box1LeftGroupFooterSection2.Height = 0.1527778!
        Me.Box1LeftGroupFooterSection2.Left = 3.666667!
        Me.Box1LeftGroupFooterSection2.LineWeight = 0!
        Me.Box1LeftGroupFooterSection2.Name = "Box1LeftGroupFooterSection2"
        Me.Box1LeftGroupFooterSection2.Top = 0!
        Me.Box1LeftGroupFooterSection2.Width = 0!
        Me.Box1LeftGroupFooterSection2.X1 = 3.666667!
        Me.Box1LeftGroupFooterSection2.X2 = 3.666667!
        Me.Box1LeftGroupFooterSection2.Y1 = 0!
        Me.Box1LeftGroupFooterSection2.Y2 = 0.1527778!
        '
        'Box1RightGroupFooterSection2
        '
        Me.Box1RightGroupFooterSection2.Height = 0.1527778!
        Me.Box1RightGroupFooterSection2.Left = 11.16667!
        Me.Box1RightGroupFooterSection2.LineWeight = 0!
        Me.Box1RightGroupFooterSection2.Name = "Box1RightGroupFooterSection2"
        Me.Box1RightGroupFooterSection2.Top = 0!
        Me.Box1RightGroupFooterSection2.Width = 0!
        Me.Box1RightGroupFooterSection2.X1 = 11.16667!
        Me.Box1RightGroupFooterSection2.X2 = 11.16667!
        Me.Box1RightGroupFooterSection2.Y1 = 0!
        Me.Box1RightGroupFooterSection2.Y2 = 0.1527778!
        '
        'Line3GroupFooterSection2
        '
        Me.Line3GroupFooterSection2.Height = 0.1527778!
        Me.Line3GroupFooterSection2.Left = 7.416667!
        Me.Line3GroupFooterSection2.LineWeight = 2.0!
        Me.Line3GroupFooterSection2.Name = "Line3GroupFooterSection2"
        Me.Line3GroupFooterSection2.Top = 0!
        Me.Line3GroupFooterSection2.Width = 0!
        Me.Line3GroupFooterSection2.X1 = 7.416667!
        Me.Line3GroupFooterSection2.X2 = 7.416667!
        Me.Line3GroupFooterSection2.Y1 = 0!
        Me.Line3GroupFooterSection2.Y2 = 0.1527778!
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
        'Period1
        '
        Me.Period1.DefaultValue = ""
        Me.Period1.Key = "Period1"
        Me.Period1.Prompt = Nothing
        Me.Period1.PromptUser = False
        Me.Period1.QueryCreated = False
        Me.Period1.Tag = Nothing
        Me.Period1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'Period2
        '
        Me.Period2.DefaultValue = ""
        Me.Period2.Key = "Period2"
        Me.Period2.Prompt = Nothing
        Me.Period2.PromptUser = False
        Me.Period2.QueryCreated = False
        Me.Period2.Tag = Nothing
        Me.Period2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'DsBalSheetComp1
        '
        Me.DsBalSheetComp1.DataSetName = "dsBalSheetComp"
        Me.DsBalSheetComp1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'LiabEquity
        '
        Me.LiabEquity.DefaultValue = "0"
        Me.LiabEquity.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.[Decimal]
        Me.LiabEquity.Formula = Nothing
        Me.LiabEquity.Name = "LiabEquity"
        Me.LiabEquity.Tag = Nothing
        '
        'LiabEquity2
        '
        Me.LiabEquity2.DefaultValue = "0"
        Me.LiabEquity2.FieldType = GrapeCity.ActiveReports.Data.FieldTypeEnum.[Decimal]
        Me.LiabEquity2.Formula = Nothing
        Me.LiabEquity2.Name = "LiabEquity2"
        Me.LiabEquity2.Tag = Nothing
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
        'Currency
        '
        Me.Currency.DefaultValue = ""
        Me.Currency.Key = "Currency"
        Me.Currency.Prompt = Nothing
        Me.Currency.PromptUser = False
        Me.Currency.QueryCreated = False
        Me.Currency.Tag = Nothing
        Me.Currency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.[String]
        '
        'arBalSheetComp
        '
        Me.MasterReport = False
        Me.CalculatedFields.Add(Me.LiabEquity)
        Me.CalculatedFields.Add(Me.LiabEquity2)
        Me.DataMember = "tblBalSheet"
        Me.DataSource = Me.DsBalSheetComp1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.1972222!
        Me.PageSettings.Margins.Left = 0.1972222!
        Me.PageSettings.Margins.Right = 0.1972222!
        Me.PageSettings.Margins.Top = 0.1972222!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.Period1, Me.Period2, Me.DecimalPlaces, Me.Footer, Me.Currency})
        Me.PrintWidth = 11.29722!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BalancePer21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BalancePer22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubAccBalance21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LiabEquity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LiabEquity21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotal21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBalSheetComp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' Runs once per Type group. It replaces the bound Type value with a word, so the printed
    ''' header never shows the raw number.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Any Type outside 1 to 5 is labelled UNKNOWN instead of being left blank.
        If Fields("Type").Value = 1 Then
            GroupNameType1.Text = "ASSETS"
        ElseIf Fields("Type").Value = 2 Then
            GroupNameType1.Text = "LIABILITIES"
        ElseIf Fields("Type").Value = 3 Then
            GroupNameType1.Text = "EQUITY"
        ElseIf Fields("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        ElseIf Fields("Type").Value = 5 Then
            GroupNameType1.Text = "EXPENSE"
        Else
            GroupNameType1.Text = "UNKNOWN"
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the designer placeholder text. For example, with Type 2 the header sets
    ''' "LIABILITIES" and this footer reads "TOTAL LIABILITIES".
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' This reuses the label the group header set for this Type. It depends on the header
        ' having formatted first for the same group.
        Text7.Text = "TOTAL " + GroupNameType1.Text
    End Sub

    ''' <summary>
    ''' For example, a row with GroupCode 2 and SubAccTotal 1 shows Balance2 at x 3.667 and
    ''' BalancePer21 at x 7.417, both with a solid underline. SubAccBalance1 at 5.583 and
    ''' SubAccBalance21 at 9.333 appear beside them.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' GroupCode 2 uses the inner column of each period and GroupCode 1 uses the outer one. Any
        ' other GroupCode hides both pairs, so that row shows no amount.
        If Fields("GroupCode").Value <> 2 Then
            Balance2.Visible = False
            BalancePer21.Visible = False
        Else
            Balance2.Visible = True
            BalancePer21.Visible = True
        End If

        If Fields("GroupCode").Value <> 1 Then
            Balance1.Visible = False
            BalancePer22.Visible = False
        Else
            Balance1.Visible = True
            BalancePer22.Visible = True
        End If

        ' The same detail controls are reused for every row. Each branch must therefore set both
        ' visibility and the bottom border, or a setting from one row carries into the next.
        If Fields("SubAccTotal").Value <> 1 Then

            SubAccBalance1.Visible = False
            SubAccBalance21.Visible = False
            '// Set the Bottom border of the Balance to zero
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
            BalancePer21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None

        Else
            SubAccBalance1.Visible = True
            SubAccBalance21.Visible = True
            '// Set the Bottom border of the Balance to 1 for a single line
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            BalancePer21.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid

        End If
        '// Build the Liabilities and Equity
        If Fields("Type").Value <> 1 And Fields("GroupCode").Value <> 3 And Fields("GroupCode").Value <> 5 Then
            ' Only rows whose Type is not 1 and whose GroupCode is neither 3 nor 5 add to the
            ' totals. For example, a row with Balance 500 and BalancePer2 400 raises LiabEquity by
            ' 500 and LiabEquity2 by 400.
            Me.LiabEquity.Value += Fields("Balance").Value
            Me.LiabEquity2.Value += Fields("BalancePer2").Value
        End If

        ' The link text is the GL number, the description and a period tag, joined by ";". For
        ' example, "1010;Cash;Per1". A ";" inside Description adds an extra part.
        Balance1.HyperLink = Fields("GLNumber2").Value.ToString() + ";" + Fields("Description").Value + ";Per1"
        ' Balance1 and Balance2 both carry the Per1 tag, and both period-2 boxes carry Per2. The
        ' tag therefore tells which period was clicked, not which column.
        Balance2.HyperLink = Fields("GLNumber2").Value.ToString() + ";" + Fields("Description").Value + ";Per1"
        BalancePer21.HyperLink = Fields("GLNumber2").Value.ToString() + ";" + Fields("Description").Value + ";Per2"
        BalancePer22.HyperLink = Fields("GLNumber2").Value.ToString() + ";" + Fields("Description").Value + ";Per2"
    End Sub

    ''' <summary>
    ''' This resets the running totals that detail rows add to and that the report footer prints.
    ''' Without it, the totals would start from whatever they last held.
    ''' </summary>
    Private Sub Section1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section1.Format
        '// Initialize the Liabilities and Equity
        Me.LiabEquity.Value = 0
        ' Both fields start at 0, the same value as their DefaultValue "0".
        Me.LiabEquity2.Value = 0
    End Sub

    ''' <summary>
    ''' ReportStart runs before any band formats, so these patterns replace the resource-loaded
    ''' OutputFormat values for the whole run. Both branches set the same ten amount boxes.
    ''' </summary>
    Private Sub arBalSheetComp_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any DecimalPlaces value other than 2, including the default "0", gives whole numbers.
        ' For example, 1234.56 prints as "1,234.56" or as "1,235".
        If DecimalPlaces.Value = 2 Then
            ' Row amounts, subaccount amounts, Type subtotals and the footer totals all get one
            ' pattern, so every column shows the same number of decimals.
            Grouptotal1.OutputFormat = "#,##0.00"
            GroupTotal21.OutputFormat = "#,##0.00"
            Balance1.OutputFormat = "#,##0.00"
            Balance2.OutputFormat = "#,##0.00"
            BalancePer21.OutputFormat = "#,##0.00"
            SubAccBalance1.OutputFormat = "#,##0.00"
            BalancePer22.OutputFormat = "#,##0.00"
            SubAccBalance21.OutputFormat = "#,##0.00"
            LiabEquity1.OutputFormat = "#,##0.00"
            LiabEquity21.OutputFormat = "#,##0.00"
        Else
            ' Rounding affects only the display; the summed values keep their decimals. For
            ' example, two rows of 0.4 each print "0", but their subtotal of 0.8 prints "1".
            Grouptotal1.OutputFormat = "#,##0"
            GroupTotal21.OutputFormat = "#,##0"
            Balance1.OutputFormat = "#,##0"
            Balance2.OutputFormat = "#,##0"
            BalancePer21.OutputFormat = "#,##0"
            SubAccBalance1.OutputFormat = "#,##0"
            BalancePer22.OutputFormat = "#,##0"
            SubAccBalance21.OutputFormat = "#,##0"
            LiabEquity1.OutputFormat = "#,##0"
            LiabEquity21.OutputFormat = "#,##0"
        End If
    End Sub

    ''' <summary>
    ''' Empty handler. The page header captions come only from their parameter expressions and
    ''' ReportInfo format strings.
    ''' </summary>
    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub
End Class
End Namespace
