' Hosts the aged report for vendors in a viewer form that can open in two ways. The parameterless
' constructor opens it plainly. The parameterised constructor opens it as a drill-down by storing
' each argument in a field. On load, the form calls DrillDown when the drill-down flag is set and
' RefreshForm otherwise. btnRedo_Click reruns the report from an options dialog, and closing the
' form disposes the viewer.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptVendorAgedR

    Private OptionsForm As frmRptVendorAgedRSet
    ''' <summary>
    ''' Cached report instances, one per layout variant. btnRedo_Click sets each one to Nothing
    ''' before a rerun so the old report can be collected.
    ''' </summary>
    Private aReportG As arVendAgedRGSum
    Private aReportDTG As arVendAgedRG
    Private aReportGF As arVendAgedRGSumF
    Private aReportDTGF As arVendAgedRGF
    Private aReportGByName As arVendAgedRGSumByName
    Private aReportDTGByName As arVendAgedRGByName
    Private aReportGFByName As arVendAgedRGSumFByName
    Private aReportDTGFByName As arVendAgedRGFByName

    ''' <summary>
    ''' Drill-down settings filled only by the parameterised constructor and read when Load finds
    ''' blnDrillDown True. btnRedo_Click clears the flag so later runs follow the options dialog
    ''' instead.
    ''' </summary>
    Private blnDrillDown As Boolean
    Private strVendorDD As String
    Private intPeriod1DD As Integer
    Private intPeriod2DD As Integer
    Private intPeriod3DD As Integer
    Private intDaysDD As Integer
    Private blnCalcAgeDD As Boolean
    Private dtAsAtDD As Date
    Private blnSummaryDD As Boolean
    Private blnShowDocDD As Boolean
    Private blnShowForeignDD As Boolean
    Private blnSortNumberDD As Boolean
    Private blnShowDueDD As Boolean
    Private strTermDD As String
    Private blnNewPagePerVendorDD As Boolean
    Private blnGroupByTermsDD As Boolean

    Private reportPageCount As Integer = 0

    Public arExportToExcelReportFile As arExportToExcelReport
    Public aReportGExport As arVendAgedRGSum
    Public aReportDTGExport As arVendAgedRG
    Public aReportGFExport As arVendAgedRGSumF
    Public aReportDTGFExport As arVendAgedRGF
    Public aReportGByNameExport As arVendAgedRGSumByName
    Public aReportDTGByNameExport As arVendAgedRGByName
    Public aReportGFByNameExport As arVendAgedRGSumFByName
    Public aReportDTGFByNameExport As arVendAgedRGFByName

    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Used for drill-down. It centres on the parent rather than the screen, and copies each
    ''' argument into its matching field for DrillDown to use when the form loads.
    ''' </summary>
    Public Sub New(
        ByVal Vendor As String, ByVal Period1 As Integer, ByVal Period2 As Integer, ByVal Period3 As Integer,
        ByVal Days As Integer, ByVal CalcAge As Boolean, ByVal AsAt As Date,
        ByVal ShowDoc As Boolean, ByVal ShowForeign As Boolean, ByVal SortNumber As Boolean, ByVal ShowDue As Boolean,
        ByVal Term As String, ByVal NewPagePerVendor As Boolean, ByVal GroupByTerms As Boolean,
        ByVal Summary As Boolean, ByVal DrillDown As Boolean)
        InitializeComponent()
        CenterToParent()

        blnDrillDown = DrillDown
        strVendorDD = Vendor
        intPeriod1DD = Period1
        intPeriod2DD = Period2
        intPeriod3DD = Period3
        intDaysDD = Days
        blnCalcAgeDD = CalcAge
        dtAsAtDD = AsAt
        blnSummaryDD = Summary
        blnShowDocDD = ShowDoc
        blnShowForeignDD = ShowForeign
        blnSortNumberDD = SortNumber
        blnShowDueDD = ShowDue
        strTermDD = Term
        blnNewPagePerVendorDD = NewPagePerVendor
        blnGroupByTermsDD = GroupByTerms

    End Sub

    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Close Report
        Try
            ' Disposing the viewer and then forcing finalization and collection releases report
            ' resources at once. Any error is swallowed so cleanup cannot stop the form from
            ' closing.
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' BringToFront does not restore a minimized window, so the main form is set back to Normal
        ' first.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim opts As frmRptVendorAgedRSet
        ' Reuses the earlier options dialog so the previous choices show again. A new dialog is
        ' created only on the first run.
        If OptionsForm Is Nothing Then
            opts = New frmRptVendorAgedRSet
        Else
            opts = OptionsForm
        End If

        If opts.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            '  clear reports for garbage collection
            Try
                If Not aReportG Is Nothing Then aReportG = Nothing
                If Not aReportDTG Is Nothing Then aReportDTG = Nothing
                If Not aReportGF Is Nothing Then aReportGF = Nothing
                If Not aReportDTGF Is Nothing Then aReportDTGF = Nothing
                If Not aReportGByName Is Nothing Then aReportGByName = Nothing
                If Not aReportDTGByName Is Nothing Then aReportDTGByName = Nothing
                If Not aReportGFByName Is Nothing Then aReportGFByName = Nothing
                If Not aReportDTGFByName Is Nothing Then aReportDTGFByName = Nothing

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is kept only after OK, so cancelling the very first dialog leaves
            ' OptionsForm as Nothing.
            OptionsForm = opts
            blnDrillDown = False
            RefreshForm()
        Else
            ' On cancel, the form closes if no options were ever accepted or the viewer holds no
            ' pages. Or is not short-circuiting, so Viewer1.Document is read even when OptionsForm
            ' is Nothing.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        End If

    End Sub

    Private Sub frmRptVendorAgedR_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = mSystemVariables.PL_NameVendors & " Aged"
        ' Chooses between the stored drill-down settings and a normal refresh.
        If blnDrillDown Then
            DrillDown()
        Else
            RefreshForm()
        End If
    End Sub

End Class
End Namespace
