' A launcher form for the workshop module. On load, LoadTheForm removes menu and report entries,
' or whole tabs, that the current user has no permission for. It looks each entry up by its Tag
' through FindItemByTag, then applies a font resize for one DPI range. Double-clicking an entry
' opens the matching window, usually a view built around a new viewmodel. Most entries check the
' same permission flag again before opening. The credit note and credit request entries start an
' asynchronous load of their SalesViewModel before showing the view.
Imports PCA.SdkCustomReportDesigner.frmSdkCustomReportDesigner
Imports PCA.SdkCustomReportDesigner

Imports C1.C1Excel
Imports Excel
Imports System.Data.OleDb

Imports Palladium.ViewModels
Imports Palladium.ViewModels.HelperClasses
Imports Palladium.Views

Imports Palladium.Common.Enums
Imports Palladium.Views.AccountsReceivable
Imports Palladium.ViewModels.AccountsReceivable

Namespace NorreLio.PalladiumEnterprise
Public Class frmMain_Workshop


#Region "FONT RESIZE"
    ''' <summary>
    ''' Permission pruning runs before the font pass, so the font pass only sees the items and tabs
    ''' that remain.
    ''' </summary>
    Private Sub frmMain_Workshop_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '-----------------------------------
        'LOAD THE FORM
        '-----------------------------------
        Call LoadTheForm()

        '-----------------------------------
        'FONT SIZE
        '-----------------------------------
        Dim DPIX As Integer
        Dim DPIY As Integer

        ' The Using block disposes the Graphics object. DpiX and DpiY are Single and are rounded
        ' when stored in Integer fields, so 120.0 becomes 120.
        Using cg As Drawing.Graphics = Me.CreateGraphics
            DPIX = cg.DpiX
            DPIY = cg.DpiY
        End Using

        'FONT RESIZE TO ACCOMMODATE LARGE SCREEN RESOLUTION
        If DPIX > 100 And DPIX < 125 Then
            ' Only the horizontal DPI is tested, and only values from 101 to 124 trigger the
            ' resize. For example, 120 resizes, while 96 and 144 leave fonts unchanged. An empty
            ' list is passed to ChangeFontSize.
            Dim ContrlCollection As New List(Of String)
            Dim FontSizeClass As New FontResize
            FontSizeClass.ChangeFontSize(Me, ContrlCollection)
        End If
    End Sub
#End Region

    Private Sub C1DockingTab1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles C1DockingTab1.SelectedIndexChanged
        ' Changing tabs moves focus to txtFocus, so neither list view keeps keyboard focus.
        Call Me.txtFocus.Focus()
    End Sub
    Private Sub lvwMenu_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwMenu.DoubleClick
        ' A double-click on empty space selects nothing, so the handler returns before any check.
        If lvwMenu.SelectedItems.Count = 0 Then Exit Sub

        Try
            ' A terminated user is stopped here, before focus moves or any window is created.
            If CommonFunction.UserIsTerminated() Then Exit Sub

            Call Me.txtFocus.Focus()


            ' These Tag strings must match the ones LoadTheForm removes by. A Tag that matches no
            ' case opens nothing.
            Select Case lvwMenu.SelectedItems.Item(0).Tag
                Case "Browser"
                    ' The permission flag is checked again even though LoadTheForm already removed
                    ' unpermitted items, so a stale list item still cannot open the window.
                    If PL_oCurrentUser.WSBrowser = False Then Exit Sub
                    Dim oVM As New BrowserARViewModel(False) 'CREATE THE VIEWMODEL AND LOAD IT WITH THE WINDOW
                    Dim oView As New BrowserAR(oVM)
                    ' The view is shown only when the viewmodel has a CustomerNumber after
                    ' construction. Otherwise the view is created but never displayed.
                    If Not IsNothing(oVM.CustomerNumber) Then
                        oView.Show()
                    End If

                Case "InvoiceJob"
                    If PL_oCurrentUser.WSInvoice = False Then Exit Sub
                    ' Invoice, Process and Quote all use the same CreateQuotation view and
                    ' viewmodel. They differ only in the WSTransactionType passed in.
                    Dim oVM As New CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.Invoice, False)
                    Dim oView As New Views.Workshop.CreateQuotation(oVM)
                    oView.Show()

                Case "ProcessJob"
                    If PL_oCurrentUser.WSProcessJob = False Then Exit Sub
                    Dim oVM As New CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.Process, False)
                    Dim oView As New Views.Workshop.CreateQuotation(oVM)
                    oView.Show()

                Case "CreateQuotation"
                    If PL_oCurrentUser.WSQuote = False Then Exit Sub
                    Dim oVM As New CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.Quote, False)
                    Dim oView As New Views.Workshop.CreateQuotation(oVM)
                    oView.Show()

                Case "Receipts"
                    If PL_oCurrentUser.WSReceipts = False Then Exit Sub
                    Dim frmNewMDI As frmReceipts = New frmReceipts 'LOAD THE WINDOW
                    frmNewMDI.Show()
                Case "WorkshopSchedule"
                    If PL_oCurrentUser.WSSchedule = False Then Exit Sub
                    Dim viw As New Views.Workshop.WorkshopSchedule
                    viw.Show()

                Case "InventoryIssue"
                    If PL_oCurrentUser.WSInventoryIssue = False Then Exit Sub
                    ' The requisition viewmodel starts with an empty string and two False flags.
                    Dim oView As New Views.Workshop.InventoryRequisition(New InventoryRequisitionViewModel("", False, False))
                    oView.Show()

                Case "ServiceableItemType"
                    If PL_oCurrentUser.WSServiceableItemType = False Then Exit Sub
                    Dim viw As New Views.Workshop.ServiceableItemsTypes
                    viw.Show()

                Case "ServiceableItem"
                    If PL_oCurrentUser.WSServiceableItem = False Then Exit Sub
                    Dim viw As New Views.Workshop.ServiceableItems
                    viw.Show()

                Case "JobTemplate"
                    If PL_oCurrentUser.WSJobTemplate = False Then Exit Sub
                    Dim viw As New Views.Workshop.JobTemplate
                    viw.Show()
                Case "SetupTechnician"
                    If PL_oCurrentUser.WSSetupTechnician = False Then Exit Sub
                    ' Technician setup reuses the accounts receivable SalesPersons view, opened
                    ' with True.
                    Dim oView As New Views.AccountsReceivable.SalesPersons(True)
                    oView.Show()

                Case "CreditNotes"
                    If PL_oCurrentUser.WSCreditNote = False Then Exit Sub
                    Dim oVM As New SalesViewModel(ARSalesType.CreditReversal, False, False, False, "", True)
                    ' LoadTheWPFSalesFormMethod is an Async Sub, so this call returns as soon as
                    ' Load first awaits. The view can appear while data is still loading, and an
                    ' exception raised after that await does not reach this handler's Catch.
                    Call LoadTheWPFSalesFormMethod(oVM)
                    Dim oView As New Views.AccountsReceivable.Sales(oVM)
                    oView.Show()

                Case "CreditRequests"
                    If PL_oCurrentUser.WSCreditRequest = False Then Exit Sub
                    Dim oVM As New SalesViewModel(ARSalesType.CreditRequest, False, False, False, "", True)
                    Call LoadTheWPFSalesFormMethod(oVM)
                    Dim oView As New Views.AccountsReceivable.Sales(oVM)
                    oView.Show()
                Case "Owners"
                    ' Owners opens without a permission flag check, and LoadTheForm never removes
                    ' this entry.
                    Dim viw As New Global.Palladium.Workshop.Maintenance.Owners
                    viw.Show()

            End Select

        Catch ex As Exception
            ' Any error from building a view or viewmodel is shown through the shared error
            ' dialog, with this form as its owner.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        End Try
    End Sub
    Private Sub lvwReports_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwReports.DoubleClick

        If Me.lvwReports.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' The MFR flag gates every report entry, including custom reports, before the individual
        ' report flags are checked.
        If mSystemVariables.PL_oCurrentUser.MFR = False Then Exit Sub 'REPORTS


        Try
            If CommonFunction.UserIsTerminated() Then Exit Sub

            ' CStr turns a Nothing Tag into an empty string, which matches no case.
            Select Case CStr(Me.lvwReports.SelectedItems(0).Tag)
                Case "WSWIPNOT"
                    If PL_oCurrentUser.WSWorkInProgress = False Then Exit Sub
                    Dim viw As New Views.Workshop.WSWorkInProgress
                    viw.Show()
                Case "WSJH"
                    If PL_oCurrentUser.WSServiceHistory = False Then Exit Sub
                    Dim viw As New Views.Workshop.WSJobHistory
                    viw.Show()
                Case "WSJTL"
                    If PL_oCurrentUser.WSJobTemplateList = False Then Exit Sub
                    Dim viw As New Views.Workshop.WSJobTemplateList
                    viw.Show()
                Case "WSJP"
                    If PL_oCurrentUser.WSJobProfitability = False Then Exit Sub
                    ' JobProfitability serves two entries: True here for profitability, and False
                    ' for job cost variance below.
                    Dim viw As New Views.Workshop.JobProfitability(True)
                    viw.Show()
                Case "WSRU"
                    If PL_oCurrentUser.WSResourceUsage = False Then Exit Sub
                    Dim viw As New Views.Workshop.WSResourceUsage
                    viw.Show()
                Case "WSJCV"
                    If PL_oCurrentUser.WSJobCostVariance = False Then Exit Sub
                    Dim viw As New Views.Workshop.JobProfitability(False)
                    viw.Show()
                Case "Custom"
                    ' Custom entries run only when their ImageIndex is 1. Any other image index
                    ' does nothing.
                    If Me.lvwReports.SelectedItems(0).ImageIndex <> 1 Then
                        Exit Sub
                    End If

                    ' The third column holds a path. Any path containing ".xls", which includes
                    ' ".xlsx", is opened with the shell's file association. Any other path goes to
                    ' the main form's LoadCustomReport. The inner Try shows a failed launch
                    ' without leaving this case.
                    If lvwReports.SelectedItems(0).SubItems(2).Text.Contains(".xls") Then
                        Try
                            Process.Start(lvwReports.SelectedItems(0).SubItems(2).Text)
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        End Try
                    Else
                        mSystemVariables.MainForm.LoadCustomReport(lvwReports.SelectedItems(0).SubItems(2).Text)
                    End If

            End Select

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

#Region "Private Functions/Subs"
    ''' <summary>
    ''' Scans the list from top to bottom and returns the first item whose Tag equals TagString,
    ''' ignoring case, or Nothing when no item matches. A Tag of Nothing compares as an empty
    ''' string.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String, ByVal List As ListView) As ListViewItem
        Dim i As ListViewItem

        For Each i In List.Items
            If StrComp(i.Tag, TagString, CompareMethod.Text) = 0 Then
                Return i
            End If
        Next

        Return Nothing
    End Function
    Private Sub LoadTheForm()
        Try
            ' The shared connection is opened only if it is not already open. The Finally block
            ' closes it whether or not the pruning succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A user with no workshop permission loses the whole menu tab. Otherwise each entry is
            ' removed separately by its own flag.
            If mSystemVariables.PL_oCurrentUser.HasAnyWS = False Then
                Me.C1DockingTab1.TabPages.Remove(Me.tpgMenu)
            Else
                'WORKSHOP
                If PL_oCurrentUser.WSBrowser = False Then Me.lvwMenu.Items.Remove(FindItemByTag("Browser", Me.lvwMenu))
                If PL_oCurrentUser.WSInvoice = False Then Me.lvwMenu.Items.Remove(FindItemByTag("InvoiceJob", Me.lvwMenu))
                If PL_oCurrentUser.WSProcessJob = False Then Me.lvwMenu.Items.Remove(FindItemByTag("ProcessJob", Me.lvwMenu))
                If PL_oCurrentUser.WSQuote = False Then Me.lvwMenu.Items.Remove(FindItemByTag("CreateQuotation", Me.lvwMenu))
                If PL_oCurrentUser.WSReceipts = False Then Me.lvwMenu.Items.Remove(FindItemByTag("Receipts", Me.lvwMenu))
                If PL_oCurrentUser.WSSchedule = False Then Me.lvwMenu.Items.Remove(FindItemByTag("WorkshopSchedule", Me.lvwMenu))
                If PL_oCurrentUser.WSInventoryIssue = False Then Me.lvwMenu.Items.Remove(FindItemByTag("InventoryIssue", Me.lvwMenu))
                If PL_oCurrentUser.WSServiceableItemType = False Then Me.lvwMenu.Items.Remove(FindItemByTag("ServiceableItemType", Me.lvwMenu))
                If PL_oCurrentUser.WSServiceableItem = False Then Me.lvwMenu.Items.Remove(FindItemByTag("ServiceableItem", Me.lvwMenu))
                If PL_oCurrentUser.WSJobTemplate = False Then Me.lvwMenu.Items.Remove(FindItemByTag("JobTemplate", Me.lvwMenu))
                If PL_oCurrentUser.WSSetupTechnician = False Then Me.lvwMenu.Items.Remove(FindItemByTag("SetupTechnician", Me.lvwMenu))
                If PL_oCurrentUser.WSCreditNote = False Then
                    Me.lvwMenu.Items.Remove(FindItemByTag("CreditNotes", Me.lvwMenu))
                Else
                    'If retailing you may need to check for retail permissions as well
                    If mSystemVariables.PL_ARCreateReturn = 2 And PL_oCurrentUser.ARCreditNotes = False Then ' CREDIT REVERSAL
                        Me.lvwMenu.Items.Remove(FindItemByTag("CreditNotes", Me.lvwMenu))
                    End If
                End If
                If PL_oCurrentUser.WSCreditRequest = False Then
                    Me.lvwMenu.Items.Remove(FindItemByTag("CreditRequests", Me.lvwMenu))
                Else
                    'If retailing you may need to check for retail permissions as well
                    If mSystemVariables.PL_CreditRequestActive = False Then
                        Me.lvwMenu.Items.Remove(FindItemByTag("CreditRequests", Me.lvwMenu))
                    End If
                End If
            End If


            ' Reports follow the same pattern: the whole tab goes when the user has no workshop
            ' report permission, otherwise entries are removed one by one.
            If mSystemVariables.PL_oCurrentUser.HasAnyWorkshopReports = False Then
                Me.C1DockingTab1.TabPages.Remove(Me.tpgReports)
            Else
                'WORKSHOP
                If PL_oCurrentUser.WSWorkInProgress = False Then Me.lvwReports.Items.Remove(FindItemByTag("WSWIPNOT", Me.lvwReports))
                If PL_oCurrentUser.WSJobTemplateList = False Then Me.lvwReports.Items.Remove(FindItemByTag("WSJTL", Me.lvwReports))
                If PL_oCurrentUser.WSJobProfitability = False Then Me.lvwReports.Items.Remove(FindItemByTag("WSJP", Me.lvwReports))
                If PL_oCurrentUser.WSResourceUsage = False Then Me.lvwReports.Items.Remove(FindItemByTag("WSRU", Me.lvwReports))
                If PL_oCurrentUser.WSJobCostVariance = False Then Me.lvwReports.Items.Remove(FindItemByTag("WSJCV", Me.lvwReports))
                If PL_oCurrentUser.WSServiceHistory = False Then Me.lvwReports.Items.Remove(FindItemByTag("WSJH", Me.lvwReports))
            End If


            ' The index is cleared and then set to the first remaining tab. If both tabs were
            ' removed, it stays at -1 and no tab is selected.
            Me.C1DockingTab1.SelectedIndex = -1
            If Me.C1DockingTab1.TabPages.Count > 0 Then Me.C1DockingTab1.SelectedIndex = 0

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            ' Errors while closing the connection are swallowed, so they cannot replace an error
            ' already shown from the Try block.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' As an Async Sub, this gives callers nothing to await. They continue as soon as Load first
    ''' yields.
    ''' </summary>
    Async Sub LoadTheWPFSalesFormMethod(salesViewModel As SalesViewModel)
        Await salesViewModel.Load()
    End Sub
#End Region
End Class
End Namespace
