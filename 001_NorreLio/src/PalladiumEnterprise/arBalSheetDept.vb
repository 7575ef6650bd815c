' Lays out a departmental balance sheet as an ActiveReports section report over the tblBalSheet
' table of dsBalSheetDept, grouped by Type and then by intAccClass. ReportStart sets the number
' format of every amount box once, before any section prints. After that, the Type group header
' names the group and zeroes its totals, and the detail handler chooses columns and styles for
' each row while adding its amounts. The group footer and the report footer then print what was
' added. The six Decimal fields carry state between these handlers, so the results depend on the
' engine formatting a group header before that group's details, and its footer after them.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arBalSheetDept
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' These start at zero when the report object is created. The three group totals are reset in
    ''' the Type group header. The LiabEquity totals are never reset here, so they cover every row
    ''' of one run.
    ''' </summary>
    Dim Grouptotal As Decimal = 0
    ''' <summary>
    ''' Grouptotal sums the Balance field, GroupTotalNoDept the BalanceNotDept field and
    ''' GroupTotalTB the TotalBalance field. The three LiabEquity fields below pair with the same
    ''' three fields in that order.
    ''' </summary>
    Dim GroupTotalNoDept As Decimal = 0
    Dim GroupTotalTB As Decimal = 0
    Dim LiabEquity As Decimal = 0
    Dim LiabEquityNoDept As Decimal = 0
    Dim LiabEquityTB As Decimal = 0

    ''' <summary>
    ''' Fires once for each new Type value, because GroupHeaderSection1 groups on the Type field.
    ''' GroupNameType1 is bound to Type, but the text set here replaces the number it would show,
    ''' and the footer reads that text back.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format

        ' Types 1 to 5 map to fixed headings, and any other value prints UNKNOWN.
        If Me.Fields("Type").Value = 1 Then
            GroupNameType1.Text = "ASSETS"
        ElseIf Me.Fields("Type").Value = 2 Then
            GroupNameType1.Text = "LIABILITIES"
        ElseIf Me.Fields("Type").Value = 3 Then
            GroupNameType1.Text = "EQUITY"
        ElseIf Me.Fields("Type").Value = 4 Then
            GroupNameType1.Text = "REVENUE"
        ElseIf Me.Fields("Type").Value = 5 Then
            GroupNameType1.Text = "EXPENSE"
        Else
            GroupNameType1.Text = "UNKNOWN"
        End If

        ' The reset must happen in the header because the detail rows of the new Type group add to
        ' these totals before the footer prints.
        Grouptotal = 0
        GroupTotalNoDept = 0
        GroupTotalTB = 0

    End Sub

    ''' <summary>
    ''' Runs once per detail row. For example, GroupCode 1 with SubAccTotal 0 shows Balance1,
    ''' Unallocated and Total, and hides Balance2 and SubAccBalance1. GroupCode 2 with SubAccTotal 1
    ''' shows Balance2 with a bottom rule and SubAccBalance1, and hides Balance1.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' Balance2 sits in its own column, left of the Allocated column, and shows only for
        ' GroupCode 2.
        If Me.Fields("GroupCode").Value <> 2 Then
            Balance2.Visible = False
        Else
            Balance2.Visible = True
        End If

        ' SubAccBalance1 and Balance1 share the same position. If both are visible on one row,
        ' they overlap. Balance2 gets a bottom rule only on rows that also show SubAccBalance1.
        If Me.Fields("SubAccTotal").Value <> 1 Then
            SubAccBalance1.Visible = False
            Balance2.Border.BottomStyle = BorderLineStyle.None
        Else
            SubAccBalance1.Visible = True
            Balance2.Border.BottomStyle = BorderLineStyle.Solid
        End If

        ' Only GroupCode 1 shows Balance1, so a row with GroupCode 1 and SubAccTotal 1 is the case
        ' where the two boxes at the Allocated position are both visible.
        If Me.Fields("GroupCode").Value <> 1 Then
            Balance1.Visible = False
        Else
            Balance1.Visible = True
        End If

        ' GroupCode 4 rows show no Unallocated or Total amount.
        If Me.Fields("GroupCode").Value = 4 Then
            BalanceNotDept1.Visible = False
        Else
            BalanceNotDept1.Visible = True
        End If

        If Me.Fields("GroupCode").Value = 4 Then
            TotalBalance1.Visible = False
        Else
            TotalBalance1.Visible = True
        End If

        ' Every style and border is set in both branches because control properties carry over
        ' from one detail row to the next. Without the Else, one bold row would leave every later
        ' row bold.
        If Me.Fields("GroupCode").Value = 5 Then
            Balance1.Style = "font-weight: bold; text-align: right;"
            Balance1.Border.TopStyle = BorderLineStyle.Solid
            BalanceNotDept1.Style = "font-weight: bold; text-align: right;"
            BalanceNotDept1.Border.TopStyle = BorderLineStyle.Solid
            TotalBalance1.Style = "font-weight: bold; text-align: right;"
            TotalBalance1.Border.TopStyle = BorderLineStyle.Solid
        Else
            Balance1.Style = "font-weight: normal; text-align: right;"
            Balance1.Border.TopStyle = BorderLineStyle.None
            BalanceNotDept1.Style = "font-weight: normal; text-align: right;"
            BalanceNotDept1.Border.TopStyle = BorderLineStyle.None
            TotalBalance1.Style = "font-weight: normal; text-align: right;"
            TotalBalance1.Border.TopStyle = BorderLineStyle.None
        End If

        ' Rows with GroupCode 3 or 5 still print but never add to any total. GroupCode 5 rows are
        ' drawn bold with a top rule.
        If Me.Fields("GroupCode").Value <> 3 And Me.Fields("GroupCode").Value <> 5 Then
            ' Each field value is an Object, so these additions rely on late-bound conversion to
            ' Decimal. Example: in one Type group, rows of GroupCode 1 at 100, GroupCode 2 at 40
            ' and GroupCode 5 at 140 give Grouptotal 140, because the GroupCode 5 row is skipped.
            Grouptotal += Me.Fields("Balance").Value
            GroupTotalNoDept += Me.Fields("BalanceNotDept").Value
            GroupTotalTB += Me.Fields("TotalBalance").Value
        End If

        ' The link is built as GLNumber2;Description;Department parameter;Dept. Zero balances get
        ' no link, and the link is cleared so it does not carry over from the previous row.
        If Balance1.Value <> 0 Then
            Balance1.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value + ";" + Department.Value + ";" + Me.Fields("Dept").Value
        Else
            Balance1.HyperLink = Nothing
        End If

        ' Balance2 is bound to the same Balance field as Balance1, so both checks see the same
        ' amount and build the same link text. Only the box made visible above shows it.
        If Balance2.Value <> 0 Then
            Balance2.HyperLink = Me.Fields("GLNumber2").Value.ToString + ";" + Me.Fields("Description").Value + ";" + Department.Value + ";" + Me.Fields("Dept").Value
        Else
            Balance2.HyperLink = Nothing
        End If

        ' Only non-asset rows (Type other than 1) feed the liabilities-and-equity totals, with the
        ' same GroupCode 3 and 5 exclusion as the group totals. Types 4, 5 and unknown types are
        ' included too. Example: Type 1 at 150, Type 2 at 100 and Type 3 at 50 give LiabEquity
        ' 150.
        If Me.Fields("Type").Value <> 1 And Me.Fields("GroupCode").Value <> 3 And Me.Fields("GroupCode").Value <> 5 Then
            LiabEquity += Me.Fields("Balance").Value
            LiabEquityNoDept += Me.Fields("BalanceNotDept").Value
            LiabEquityTB += Me.Fields("TotalBalance").Value
        End If
    End Sub

    ''' <summary>
    ''' The three total boxes take their values from the fields the detail handler added to, so
    ''' their values are only as complete as the detail rows formatted since the last header reset.
    ''' For example, a Type 2 group prints "TOTAL LIABILITIES".
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        ' This reuses the name set in the group header, so it depends on that header having
        ' formatted for the same group.
        Text7.Text = "TOTAL " & GroupNameType1.Text
        Grouptotal1.Value = Grouptotal
        GroupTotalNoDept1.Value = GroupTotalNoDept
        GroupTotalTB1.Value = GroupTotalTB

    End Sub

    ''' <summary>
    ''' The liabilities-and-equity totals are never zeroed anywhere in this class. A second run of
    ''' the same report object would therefore start from the previous run's sums.
    ''' </summary>
    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format

        ' Section4 is the report footer and prints once after the last detail row, so the totals
        ' it shows are complete.
        LiabEquity1.Value = LiabEquity
        LiabEquityNoDept1.Value = LiabEquityNoDept
        LiabEquityTB1.Value = LiabEquityTB

    End Sub

    ''' <summary>
    ''' Nothing is set here. The page header fills its company line, its as-at line with the
    ''' currency, and its department line from the CoName, AsAt, Currency and Department parameters
    ''' through the controls' data fields.
    ''' </summary>
    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format


    End Sub

    ''' <summary>
    ''' ReportStart runs before any section is formatted, so the format chosen here applies to every
    ''' detail row, group total and report total. DecimalPlaces is a String, so the test against 2
    ''' depends on late-bound conversion of that string to a number.
    ''' </summary>
    Private Sub arBalSheetDept_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' DecimalPlaces is a string parameter that defaults to "0". Only a value equal to 2 gives
        ' two decimals, and anything else rounds to whole numbers. Example: 1234.56 prints as
        ' 1,234.56 or as 1,235.
        If DecimalPlaces.Value = 2 Then
            ' Each branch lists the same eleven amount boxes. Any new amount box must be added to
            ' both branches, or it keeps its designer format.
            Balance2.OutputFormat = "#,##0.00"
            BalanceNotDept1.OutputFormat = "#,##0.00"
            TotalBalance1.OutputFormat = "#,##0.00"
            SubAccBalance1.OutputFormat = "#,##0.00"
            Balance1.OutputFormat = "#,##0.00"
            Grouptotal1.OutputFormat = "#,##0.00"
            GroupTotalNoDept1.OutputFormat = "#,##0.00"
            GroupTotalTB1.OutputFormat = "#,##0.00"
            LiabEquity1.OutputFormat = "#,##0.00"
            LiabEquityNoDept1.OutputFormat = "#,##0.00"
            LiabEquityTB1.OutputFormat = "#,##0.00"
        Else
            Balance2.OutputFormat = "#,##0"
            BalanceNotDept1.OutputFormat = "#,##0"
            TotalBalance1.OutputFormat = "#,##0"
            SubAccBalance1.OutputFormat = "#,##0"
            Balance1.OutputFormat = "#,##0"
            Grouptotal1.OutputFormat = "#,##0"
            GroupTotalNoDept1.OutputFormat = "#,##0"
            GroupTotalTB1.OutputFormat = "#,##0"
            LiabEquity1.OutputFormat = "#,##0"
            LiabEquityNoDept1.OutputFormat = "#,##0"
            LiabEquityTB1.OutputFormat = "#,##0"
        End If
    End Sub

#Region " ActiveReports Designer generated code "

    ''' <summary>
    ''' Builds all sections, controls, parameters and the A4 landscape page setup through
    ''' InitializeComponent. That step also binds the report to a new dsBalSheetDept instance
    ''' through the tblBalSheet member.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the ActiveReport Designer.
        InitializeComponent()
        'Add any initialization after the InitializeReport() call.

    End Sub

    'ActiveReports overrides the Dispose method to clean up the Components list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' Only passes disposal on to the base report; this class adds no cleanup of its own.
        MyBase.Dispose(disposing)

    End Sub

    'Required by the ActiveReports Designer
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Balance2 and Balance1 are both bound to Balance but sit in different columns. Balance2 is at
    ''' the left of the Allocated column, and Balance1 is at the Allocated position it shares with
    ''' SubAccBalance1.
    ''' </summary>
    Private WithEvents Balance2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents BalanceNotDept1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TotalBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SubAccBalance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Balance1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' Section1 is the report header and is set invisible in the layout, so it prints nothing.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' The three LiabEquity boxes have no data field. They get their values only from the report
    ''' footer handler and carry a solid top rule and a double bottom rule.
    ''' </summary>
    Private WithEvents LiabEquity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LiabEquityNoDept1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents LiabEquityTB1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Text6 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents GroupNameType1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    Private WithEvents Text7 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' These group footer boxes have subtotal summary settings but no data field, so the Format
    ''' handler's assignment is what they show.
    ''' </summary>
    Private WithEvents Grouptotal1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTotalNoDept1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupTotalTB1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' GroupHeaderSection2 starts a subgroup on intAccClass within each Type group and shows
    ''' AccountClass. Its footer, GroupFooterSection2, is hidden and has no handler, so subgroups
    ''' add no totals.
    ''' </summary>
    Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    Private WithEvents AccountClass1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' Friend, so code elsewhere in the assembly can reach the dataset the report reads from.
    ''' </summary>
    Friend WithEvents DsBalSheetDept1 As NorreLio.PalladiumEnterprise.dsBalSheetDept
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' All six parameters are Strings that are not prompted for. Five default to empty text, and
    ''' DecimalPlaces defaults to "0". Their values reach the layout through "param:" data fields
    ''' and, for Department and DecimalPlaces, through the handlers above.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents AsAt As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Department As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DecimalPlaces As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents Footer As GrapeCity.ActiveReports.SectionReportModel.Parameter
    ''' <summary>
    ''' ReportInfo2 prints the run date and time in the page footer, while ReportInfo1 prints the
    ''' page number and count in the page header.
    ''' </summary>
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Friend WithEvents Currency As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Line1 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line2 As GrapeCity.ActiveReports.SectionReportModel.Line
    Private WithEvents Line3 As GrapeCity.ActiveReports.SectionReportModel.Line
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arBalSheetDept))
        Me.Section3 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.SubAccBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Description1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Balance2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.BalanceNotDept1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TotalBalance1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section1 = New GrapeCity.ActiveReports.SectionReportModel.ReportHeader()
        Me.Section4 = New GrapeCity.ActiveReports.SectionReportModel.ReportFooter()
        Me.Text1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.LiabEquity1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LiabEquityNoDept1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.LiabEquityTB1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Section2 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Text6 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Text3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo1 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.Label1 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label2 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Label3 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Line1 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line2 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Line3 = New GrapeCity.ActiveReports.SectionReportModel.Line()
        Me.Section5 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.Text14 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.ReportInfo2 = New GrapeCity.ActiveReports.SectionReportModel.ReportInfo()
        Me.GroupHeaderSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.GroupNameType1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection1 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.Text7 = New GrapeCity.ActiveReports.SectionReportModel.Label()
        Me.Grouptotal1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTotalNoDept1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupTotalTB1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupHeaderSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupHeader()
        Me.AccountClass1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.GroupFooterSection2 = New GrapeCity.ActiveReports.SectionReportModel.GroupFooter()
        Me.DsBalSheetDept1 = New NorreLio.PalladiumEnterprise.dsBalSheetDept()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.AsAt = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Department = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DecimalPlaces = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Footer = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.Currency = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BalanceNotDept1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalBalance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LiabEquity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LiabEquityNoDept1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LiabEquityTB1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotalNoDept1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupTotalTB1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsBalSheetDept1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Section3
        '
        Me.Section3.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.SubAccBalance1, Me.Balance1, Me.Description1, Me.Balance2, Me.BalanceNotDept1, Me.TotalBalance1})
        Me.Section3.Height = 0.2199803!
        Me.Section3.KeepTogether = True
        Me.Section3.Name = "Section3"
        '
        'SubAccBalance1
        '
        Me.SubAccBalance1.CanGrow = False
        Me.SubAccBalance1.DataField = "SubAccBalance"
        Me.SubAccBalance1.Height = 0.181!
        Me.SubAccBalance1.Left = 5.177!
        Me.SubAccBalance1.Name = "SubAccBalance1"
        Me.SubAccBalance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.SubAccBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white" & _
            "-space: nowrap; ddo-wrap-mode: nowrap"
        Me.SubAccBalance1.Text = "SubAccBalance"
        Me.SubAccBalance1.Top = -0.031!
        Me.SubAccBalance1.Width = 1.924!
        '
        'Balance1
        '
        Me.Balance1.CanGrow = False
        Me.Balance1.DataField = "Balance"
        Me.Balance1.Height = 0.181!
        Me.Balance1.Left = 5.177!
        Me.Balance1.Name = "Balance1"
        Me.Balance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance1.Text = "Balance"
        Me.Balance1.Top = -0.031!
        Me.Balance1.Width = 1.924!
        '
        'Description1
        '
        Me.Description1.DataField = "Description"
        Me.Description1.Height = 0.1807087!
        Me.Description1.Left = 0.25!
        Me.Description1.Name = "Description1"
        Me.Description1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Description1.Text = "Description"
        Me.Description1.Top = -0.03149606!
        Me.Description1.Width = 3.031!
        '
        'Balance2
        '
        Me.Balance2.CanGrow = False
        Me.Balance2.DataField = "Balance"
        Me.Balance2.Height = 0.1807087!
        Me.Balance2.Left = 3.333333!
        Me.Balance2.Name = "Balance2"
        Me.Balance2.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Balance2.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Balance2.Text = "Balance"
        Me.Balance2.Top = -0.03149606!
        Me.Balance2.Width = 1.791667!
        '
        'BalanceNotDept1
        '
        Me.BalanceNotDept1.CanGrow = False
        Me.BalanceNotDept1.DataField = "BalanceNotDept"
        Me.BalanceNotDept1.Height = 0.1807087!
        Me.BalanceNotDept1.Left = 7.135!
        Me.BalanceNotDept1.Name = "BalanceNotDept1"
        Me.BalanceNotDept1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.BalanceNotDept1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.BalanceNotDept1.Text = "BalanceNotDept"
        Me.BalanceNotDept1.Top = -0.03149606!
        Me.BalanceNotDept1.Width = 1.934443!
        '
        'TotalBalance1
        '
        Me.TotalBalance1.CanGrow = False
        Me.TotalBalance1.DataField = "TotalBalance"
        Me.TotalBalance1.Height = 0.1807087!
        Me.TotalBalance1.Left = 9.114!
        Me.TotalBalance1.Name = "TotalBalance1"
        Me.TotalBalance1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.TotalBalance1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.TotalBalance1.Text = "TotalBalance"
        Me.TotalBalance1.Top = -0.03149606!
        Me.TotalBalance1.Width = 1.955!
        '
        'Section1
        '
        Me.Section1.Height = 0.1527778!
        Me.Section1.Name = "Section1"
        Me.Section1.Visible = False
        '
        'Section4
        '
        Me.Section4.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text1, Me.LiabEquity1, Me.LiabEquityNoDept1, Me.LiabEquityTB1})
        Me.Section4.Height = 0.3020833!
        Me.Section4.KeepTogether = True
        Me.Section4.Name = "Section4"
        '
        'Text1
        '
        Me.Text1.Height = 0.153!
        Me.Text1.HyperLink = Nothing
        Me.Text1.Left = 0.083!
        Me.Text1.Name = "Text1"
        Me.Text1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.Text1.Text = "LIABILITIES AND EQUITY"
        Me.Text1.Top = 0.08346457!
        Me.Text1.Width = 10.98647!
        '
        'LiabEquity1
        '
        Me.LiabEquity1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.LiabEquity1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.LiabEquity1.CanGrow = False
        Me.LiabEquity1.Height = 0.1534722!
        Me.LiabEquity1.Left = 5.177!
        Me.LiabEquity1.Name = "LiabEquity1"
        Me.LiabEquity1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LiabEquity1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.LiabEquity1.Text = "{#LiabEquity}"
        Me.LiabEquity1.Top = 0.083!
        Me.LiabEquity1.Width = 1.924!
        '
        'LiabEquityNoDept1
        '
        Me.LiabEquityNoDept1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.LiabEquityNoDept1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.LiabEquityNoDept1.CanGrow = False
        Me.LiabEquityNoDept1.Height = 0.1534722!
        Me.LiabEquityNoDept1.Left = 7.135!
        Me.LiabEquityNoDept1.Name = "LiabEquityNoDept1"
        Me.LiabEquityNoDept1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LiabEquityNoDept1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.LiabEquityNoDept1.Text = "{#LiabEquityNoDept}"
        Me.LiabEquityNoDept1.Top = 0.08346457!
        Me.LiabEquityNoDept1.Width = 1.934577!
        '
        'LiabEquityTB1
        '
        Me.LiabEquityTB1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Double
        Me.LiabEquityTB1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.LiabEquityTB1.CanGrow = False
        Me.LiabEquityTB1.Height = 0.1534722!
        Me.LiabEquityTB1.Left = 9.114!
        Me.LiabEquityTB1.Name = "LiabEquityTB1"
        Me.LiabEquityTB1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.LiabEquityTB1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.LiabEquityTB1.Text = "{#LiabEquityTB}"
        Me.LiabEquityTB1.Top = 0.08346457!
        Me.LiabEquityTB1.Width = 1.955!
        '
        'Section2
        '
        Me.Section2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.CoName1, Me.Text6, Me.Text3, Me.ReportInfo1, Me.Label1, Me.Label2, Me.Label3, Me.Line1, Me.Line2, Me.Line3})
        Me.Section2.Height = 0.9863055!
        Me.Section2.Name = "Section2"
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.2496667!
        Me.CoName1.Left = 0.08333334!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text-" & _
            "align: left"
        Me.CoName1.Text = "Company Name"
        Me.CoName1.Top = 0.08333334!
        Me.CoName1.Width = 10.98667!
        '
        'Text6
        '
        Me.Text6.DataField = "=""Departmental Balance Sheet As at: "" + param:AsAt + "" "" + param:Currency"
        Me.Text6.Height = 0.1534722!
        Me.Text6.HyperLink = Nothing
        Me.Text6.Left = 0.08333334!
        Me.Text6.Name = "Text6"
        Me.Text6.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text6.Text = "Departmental Balance Sheet As at: " & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Text6.Top = 0.3333333!
        Me.Text6.Width = 10.98667!
        '
        'Text3
        '
        Me.Text3.DataField = "=param:Department"
        Me.Text3.Height = 0.1534722!
        Me.Text3.HyperLink = Nothing
        Me.Text3.Left = 0.08333334!
        Me.Text3.Name = "Text3"
        Me.Text3.Style = "background-color: White; color: Black; font-size: 8pt; text-align: left"
        Me.Text3.Text = "{?Department}"
        Me.Text3.Top = 0.5!
        Me.Text3.Width = 10.98667!
        '
        'ReportInfo1
        '
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount}"
        Me.ReportInfo1.Height = 0.1979167!
        Me.ReportInfo1.Left = 0.08300018!
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Style = "text-align: right"
        Me.ReportInfo1.Top = 0.08346457!
        Me.ReportInfo1.Width = 10.98629!
        '
        'Label1
        '
        Me.Label1.Height = 0.1534721!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 5.177!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: right"
        Me.Label1.Text = "Allocated"
        Me.Label1.Top = 0.812!
        Me.Label1.Width = 1.924!
        '
        'Label2
        '
        Me.Label2.Height = 0.1534722!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 7.135!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: right"
        Me.Label2.Text = "Unallocated"
        Me.Label2.Top = 0.812!
        Me.Label2.Width = 1.934!
        '
        'Label3
        '
        Me.Label3.Height = 0.1534722!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 9.114!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: right"
        Me.Label3.Text = "Total"
        Me.Label3.Top = 0.812!
        Me.Label3.Width = 1.955!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 5.177!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.965!
        Me.Line1.Width = 1.924!
        Me.Line1.X1 = 5.177!
        Me.Line1.X2 = 7.101!
        Me.Line1.Y1 = 0.965!
        Me.Line1.Y2 = 0.965!
        '
        'Line2
        '
        Me.Line2.Height = 5.960464E-08!
        Me.Line2.Left = 7.135!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.965!
        Me.Line2.Width = 1.934999!
        Me.Line2.X1 = 7.135!
        Me.Line2.X2 = 9.07!
        Me.Line2.Y1 = 0.965!
        Me.Line2.Y2 = 0.965!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 9.114!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.965!
        Me.Line3.Width = 1.955!
        Me.Line3.X1 = 9.114!
        Me.Line3.X2 = 11.069!
        Me.Line3.Y1 = 0.965!
        Me.Line3.Y2 = 0.965!
        '
        'Section5
        '
        Me.Section5.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text14, Me.ReportInfo2})
        Me.Section5.Height = 0.3145833!
        Me.Section5.Name = "Section5"
        '
        'Text14
        '
        Me.Text14.DataField = "=param:Footer"
        Me.Text14.Height = 0.198!
        Me.Text14.HyperLink = Nothing
        Me.Text14.Left = 0.08300018!
        Me.Text14.Name = "Text14"
        Me.Text14.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Text14.Style = "background-color: White; color: DimGray; font-size: 8pt; font-style: italic; text" & _
            "-align: right; white-space: nowrap; ddo-wrap-mode: nowrap"
        Me.Text14.Text = "Powered by Contoso Systems® - ©2017 (www.contoso.example)"
        Me.Text14.Top = 0.08333334!
        Me.Text14.Width = 10.986!
        '
        'ReportInfo2
        '
        Me.ReportInfo2.FormatString = "Printed On: {RunDateTime:}"
        Me.ReportInfo2.Height = 0.1979167!
        Me.ReportInfo2.Left = 0.08346457!
        Me.ReportInfo2.Name = "ReportInfo2"
        Me.ReportInfo2.Style = ""
        Me.ReportInfo2.Top = 0.08346457!
        Me.ReportInfo2.Width = 10.98654!
        '
        'GroupHeaderSection1
        '
        Me.GroupHeaderSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.GroupNameType1})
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
        Me.GroupNameType1.Left = 0.083!
        Me.GroupNameType1.Name = "GroupNameType1"
        Me.GroupNameType1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.GroupNameType1.Text = "GroupName Type"
        Me.GroupNameType1.Top = 0!
        Me.GroupNameType1.Width = 10.987!
        '
        'GroupFooterSection1
        '
        Me.GroupFooterSection1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.Text7, Me.Grouptotal1, Me.GroupTotalNoDept1, Me.GroupTotalTB1})
        Me.GroupFooterSection1.Height = 0.2826389!
        Me.GroupFooterSection1.KeepTogether = True
        Me.GroupFooterSection1.Name = "GroupFooterSection1"
        '
        'Text7
        '
        Me.Text7.Height = 0.1534722!
        Me.Text7.HyperLink = Nothing
        Me.Text7.Left = 0.08346543!
        Me.Text7.Name = "Text7"
        Me.Text7.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.Text7.Text = "TOTAL " & Global.Microsoft.VisualBasic.ChrW(10) & "GroupName ({tblBalSheet.Type})"
        Me.Text7.Top = 0.06259843!
        Me.Text7.Width = 10.98553!
        '
        'Grouptotal1
        '
        Me.Grouptotal1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.Grouptotal1.CanGrow = False
        Me.Grouptotal1.Height = 0.153!
        Me.Grouptotal1.Left = 5.177!
        Me.Grouptotal1.Name = "Grouptotal1"
        Me.Grouptotal1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.Grouptotal1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.Grouptotal1.SummaryGroup = "GroupHeaderSection1"
        Me.Grouptotal1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.Grouptotal1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.Grouptotal1.Text = "{#Grouptotal}"
        Me.Grouptotal1.Top = 0.063!
        Me.Grouptotal1.Width = 1.924!
        '
        'GroupTotalNoDept1
        '
        Me.GroupTotalNoDept1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupTotalNoDept1.CanGrow = False
        Me.GroupTotalNoDept1.Height = 0.1534722!
        Me.GroupTotalNoDept1.Left = 7.135!
        Me.GroupTotalNoDept1.Name = "GroupTotalNoDept1"
        Me.GroupTotalNoDept1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupTotalNoDept1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GroupTotalNoDept1.SummaryGroup = "GroupHeaderSection1"
        Me.GroupTotalNoDept1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.GroupTotalNoDept1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotalNoDept1.Text = "{#GroupTotalNoDept}"
        Me.GroupTotalNoDept1.Top = 0.06259843!
        Me.GroupTotalNoDept1.Width = 1.934576!
        '
        'GroupTotalTB1
        '
        Me.GroupTotalTB1.Border.TopStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        Me.GroupTotalTB1.CanGrow = False
        Me.GroupTotalTB1.Height = 0.1534722!
        Me.GroupTotalTB1.Left = 9.114!
        Me.GroupTotalTB1.Name = "GroupTotalTB1"
        Me.GroupTotalTB1.Padding = New GrapeCity.ActiveReports.PaddingEx(0, 0, 1, 0)
        Me.GroupTotalTB1.Style = "background-color: White; color: Black; font-size: 8pt; text-align: right; white-" & _
            "space: nowrap; ddo-wrap-mode: nowrap"
        Me.GroupTotalTB1.SummaryGroup = "GroupHeaderSection1"
        Me.GroupTotalTB1.SummaryRunning = GrapeCity.ActiveReports.SectionReportModel.SummaryRunning.All
        Me.GroupTotalTB1.SummaryType = GrapeCity.ActiveReports.SectionReportModel.SummaryType.SubTotal
        Me.GroupTotalTB1.Text = "{#GroupTotalTB}"
        Me.GroupTotalTB1.Top = 0.06259843!
        Me.GroupTotalTB1.Width = 1.955576!
        '
        'GroupHeaderSection2
        '
        Me.GroupHeaderSection2.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.AccountClass1})
        Me.GroupHeaderSection2.DataField = "intAccClass"
        Me.GroupHeaderSection2.Height = 0.2368056!
        Me.GroupHeaderSection2.KeepTogether = True
        Me.GroupHeaderSection2.Name = "GroupHeaderSection2"
        '
        'AccountClass1
        '
        Me.AccountClass1.CanGrow = False
        Me.AccountClass1.DataField = "AccountClass"
        Me.AccountClass1.Height = 0.1534722!
        Me.AccountClass1.Left = 0.1666667!
        Me.AccountClass1.Name = "AccountClass1"
        Me.AccountClass1.Style = "background-color: White; color: Black; font-size: 8pt; font-weight: bold; text-a" & _
            "lign: left"
        Me.AccountClass1.Text = "AccountClass"
        Me.AccountClass1.Top = 0.08333334!
        Me.AccountClass1.Width = 10.90233!
        '
        'GroupFooterSection2
        '
        Me.GroupFooterSection2.Height = 0.1527778!
        Me.GroupFooterSection2.KeepTogether = True
        Me.GroupFooterSection2.Name = "GroupFooterSection2"
        Me.GroupFooterSection2.Visible = False
        '
        'DsBalSheetDept1
        '
        Me.DsBalSheetDept1.DataSetName = "dsBalSheetDept"
        Me.DsBalSheetDept1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'AsAt
        '
        Me.AsAt.DefaultValue = ""
        Me.AsAt.Key = "AsAt"
        Me.AsAt.Prompt = Nothing
        Me.AsAt.PromptUser = False
        Me.AsAt.QueryCreated = False
        Me.AsAt.Tag = Nothing
        Me.AsAt.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Department
        '
        Me.Department.DefaultValue = ""
        Me.Department.Key = "Department"
        Me.Department.Prompt = Nothing
        Me.Department.PromptUser = False
        Me.Department.QueryCreated = False
        Me.Department.Tag = Nothing
        Me.Department.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DecimalPlaces
        '
        Me.DecimalPlaces.DefaultValue = "0"
        Me.DecimalPlaces.Key = "DecimalPlaces"
        Me.DecimalPlaces.Prompt = Nothing
        Me.DecimalPlaces.PromptUser = False
        Me.DecimalPlaces.QueryCreated = False
        Me.DecimalPlaces.Tag = Nothing
        Me.DecimalPlaces.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Footer
        '
        Me.Footer.DefaultValue = ""
        Me.Footer.Key = "Footer"
        Me.Footer.Prompt = Nothing
        Me.Footer.PromptUser = False
        Me.Footer.QueryCreated = False
        Me.Footer.Tag = Nothing
        Me.Footer.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'Currency
        '
        Me.Currency.DefaultValue = ""
        Me.Currency.Key = "Currency"
        Me.Currency.Prompt = Nothing
        Me.Currency.PromptUser = False
        Me.Currency.QueryCreated = False
        Me.Currency.Tag = Nothing
        Me.Currency.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'arBalSheetDept
        '
        Me.MasterReport = False
        Me.DataMember = "tblBalSheet"
        Me.DataSource = Me.DsBalSheetDept1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2381945!
        Me.PageSettings.Margins.Left = 0.1930556!
        Me.PageSettings.Margins.Right = 0.1666667!
        Me.PageSettings.Margins.Top = 0.2368056!
        Me.PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.AsAt, Me.Department, Me.DecimalPlaces, Me.Footer, Me.Currency})
        Me.PrintWidth = 11.332!
        Me.Sections.Add(Me.Section1)
        Me.Sections.Add(Me.Section2)
        Me.Sections.Add(Me.GroupHeaderSection1)
        Me.Sections.Add(Me.GroupHeaderSection2)
        Me.Sections.Add(Me.Section3)
        Me.Sections.Add(Me.GroupFooterSection2)
        Me.Sections.Add(Me.GroupFooterSection1)
        Me.Sections.Add(Me.Section5)
        Me.Sections.Add(Me.Section4)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weigh" & _
                    "t: normal; color: Black; ddo-char-set: 186; font-size: 8pt", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-s" & _
                    "tyle: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.SubAccBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BalanceNotDept1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalBalance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LiabEquity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LiabEquityNoDept1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LiabEquityTB1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupNameType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grouptotal1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotalNoDept1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupTotalTB1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccountClass1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsBalSheetDept1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
End Namespace
