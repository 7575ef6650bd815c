' Runs asset depreciation inside a WPF control hosted by a Windows Forms ElementHost. On load it
' opens the data layer and locates the host form. It reads the company options, blocks out picker
' dates and locks Record, Reverse and printing. It then chooses a default run date and labels the
' five method tabs. The New button unlocks Record and starts Calculate.
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL
Imports System.Windows.Forms.Integration
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

    Private parentForm As Windows.Forms.Form
    Private dataLayer As Global.Palladium.DAL.DAL
    Private depreciationHistories As Dictionary(Of String, DepreciationHistory)
    Private assets As List(Of DepreciatableAsset)
    Private lastDepreciationDate As Date
    Private currentCompanyOptions As New CompanyOptions


    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' The data layer uses the current session connection string, so every later query in this
        ' control goes to that database.
        dataLayer = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        Dim source As Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), Windows.Interop.HwndSource)
        If source IsNot Nothing Then
            ' The HWND of this WPF visual belongs to the ElementHost, so FromChildHandle returns
            ' the host, and the host's Parent gives the containing form.
            Dim host As ElementHost = TryCast(Windows.Forms.Control.FromChildHandle(source.Handle), ElementHost)
            Me.parentForm = TryCast(host.Parent, Windows.Forms.Form)
        End If
        Dim listCompanyOptions = dataLayer.CompanyOptions_SelectAll()
        ' Only the first options row is used, so the query must return at least one row.
        currentCompanyOptions = listCompanyOptions(0)

        ' Method 1 gets tooltips limiting the run date to month ends; method 2 changes nothing
        ' here.
        If currentCompanyOptions.intDepreciationCalculationMethod = 1 Then
            lblDate.ToolTip = "Depreciation Run Date can only be the end of the month using the Monthly Depreciation Calculation Method"
            dtpDepreciateDate.ToolTip = "Depreciation Run Date can only be the end of the month using the Monthly Depreciation Calculation Method"
        ElseIf currentCompanyOptions.intDepreciationCalculationMethod = 2 Then
        End If

        Me.BlockoutDatesInDepreciationDate()

        btnRecord.IsEnabled = False
        btnReverse.IsEnabled = False

        mnuPrint.IsEnabled = False
        mnuPrintPreview.IsEnabled = False

        Me.dtpDepreciateDate.MinValue = mSysVariables.dteEarliestAllowed
        Me.dtpDepreciateDate.MaxValue = mSysVariables.dteMaximumAllowed
        ' If the last run is on or after the session date, the picker moves to the day after that
        ' run. For example, a last run two days after the session date opens the picker on the
        ' third day. When the last run already sits at the maximum allowed date, no later date
        ' exists, so the picker is cleared and New is disabled.
        If mSysVariables.dteSessionDate <= Me.lastDepreciationDate Then
            If Me.lastDepreciationDate = mSysVariables.dteMaximumAllowed Then
                Me.dtpDepreciateDate.EditValue = Nothing
                Me.btnNew.IsEnabled = False
            Else
                Me.dtpDepreciateDate.EditValue = Me.lastDepreciationDate.AddDays(1)
                Me.btnNew.IsEnabled = True
            End If
        ElseIf Not Me.lastDepreciationDate = mSysVariables.dteSessionDate Then
            Me.dtpDepreciateDate.EditValue = mSysVariables.dteSessionDate
        Else
            Me.dtpDepreciateDate.EditValue = mSysVariables.dteSessionDate.AddDays(1)
        End If
        Me.tiMethod1.Header = mSystemVariables.PL_NameDepMethod1
        Me.tiMethod2.Header = mSystemVariables.PL_NameDepMethod2
        Me.tiMethod3.Header = mSystemVariables.PL_NameDepMethod3
        Me.tiMethod4.Header = mSystemVariables.PL_NameDepMethod4
        Me.tiMethod5.Header = mSystemVariables.PL_NameDepMethod5
        ' The history dictionary is recreated empty on every load.
        Me.depreciationHistories = New Dictionary(Of String, DepreciationHistory)

        Me.dgCalculationMethod1.View.ShowTotalSummary = False
        Me.dgCalculationMethod2.View.ShowTotalSummary = False
        Me.dgCalculationMethod3.View.ShowTotalSummary = False
        Me.dgCalculationMethod4.View.ShowTotalSummary = False
        Me.dgCalculationMethod5.View.ShowTotalSummary = False
    End Sub

    Private Sub btnNew_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnNew.Click
        ' New disables itself and enables Record before Calculate runs, so one calculation is
        ' started per click and its results can then be recorded.
        btnNew.IsEnabled = False
        btnRecord.IsEnabled = True
        Calculate()
    End Sub
End Class
End Namespace
