' Builds the original purchase documents report from a WPF control hosted inside a Windows Forms
' dialog. The user picks document types and a date range, filtered by entry date or document date.
' OK turns the checked boxes into module codes and LoadQuery fills a typed dataset with header and
' detail rows from two data-access calls. LoadReportToExport then runs one report copy for export,
' and a second copy is shown in a viewer window unless IsRedo is set. The checkbox handlers share
' three flags to keep the "All" box in step with the four type boxes.
Imports Microsoft.VisualBasic
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Media.Animation
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucRptOrigInvSetP
    ''' <summary>
    ''' Module codes chosen on OK (4, 5, 6 and 9); LoadQuery joins them into the filter string.
    ''' </summary>
    Public lstModule As New List(Of Integer)
    ''' <summary>
    ''' Host Windows Forms dialog, found on Loaded; its DialogResult, Hide and Close end the dialog.
    ''' </summary>
    Private parentForm As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' Report shown in the viewer; rebuilt on every successful OK.
    ''' </summary>
    Public aReport As arOrigInv
    Public cReport As crOrigInv
    Private myDataSet As dsOrigInv
    ''' <summary>
    ''' When True, OK rebuilds aReport but opens no new viewer window.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Set by LoadQuery after it shows an error dialog, so the OK handler skips a second dialog for
    ''' the same failure.
    ''' </summary>
    Private blnErrorSent As Boolean = False
    Private querymaxrevision As Integer
    Private dal As Global.Palladium.DAL.DAL
    Private blnUnchecked As Boolean = False
    Private blnAllUnchecked As Boolean = False
    Private blnAllChecked As Boolean = False
    ''' <summary>
    ''' Pages started in the export run; RemovePageHeader reads it to show the page header on page
    ''' one only.
    ''' </summary>
    Private reportPageCount As Integer = 0

    Public aReportExport As arOrigInv
    ''' <summary>
    ''' Guards OK against re-entry while a report is being built; cleared in OK's Finally block.
    ''' </summary>
    Public IsLoading As Boolean = False

    Public Sub New()
        InitializeComponent()
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
    End Sub

    Private Sub ucRptOrigInvSetP_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' Rebuilds the data-access object if it is missing when the control loads.
        If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        ' Walks from this WPF visual to its window handle, then to the ElementHost holding it,
        ' whose Parent is the host form.
        Dim s As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
        Dim eh As System.Windows.Forms.Integration.ElementHost
        If s IsNot Nothing Then
            eh = TryCast(System.Windows.Forms.Control.FromChildHandle(s.Handle), System.Windows.Forms.Integration.ElementHost)
            parentForm = TryCast(eh.Parent, System.Windows.Forms.Form)
        End If
        ' First load with neither radio button checked: filters by entry date from the start of
        ' the current year up to the session date.
        If Not optDocDate.IsChecked And Not optEntDate.IsChecked Then
            optEntDate.IsChecked = True
            dtpStart.DateTime = Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.DateTime = Palladium.Common.Settings.mSysVariables.dteSessionDate
        End If
    End Sub

    ''' <summary>
    ''' Fills myDataSet with headers (table 0) and lines (table 1) for the chosen dates and modules.
    ''' A run with no header rows shows an error dialog and returns without rethrowing; any other
    ''' error shows the dialog and is rethrown.
    ''' </summary>
    Private Sub LoadQuery()
        Dim strSQL As String
        Dim selModules As String = ""
        Dim mDT As DataTable
        Dim mDTDT As DataTable

        Try
            strSQL = ""
            cReport = New crOrigInv ' create a new instance of the class report
            myDataSet = New dsOrigInv

            ' Joins the codes with ", " except after the last one, so {4, 5, 6, 9} gives "4, 5, 6,
            ' 9" and {9} gives "9".
            For i = 0 To lstModule.Count - 1
                If i = lstModule.Count - 1 Then 'Last Value
                    selModules = selModules & lstModule(i).ToString
                ElseIf i < lstModule.Count - 1 Then
                    selModules = selModules & lstModule(i).ToString + ", "
                End If
            Next

            mDT = New DataTable
            ' Header query; unlike the line query below it also passes the tools-mode flag and the
            ' current user name.
            mDT = dal.ucRptOrigInvP(dtpStart.DateTime, dtpFinish.DateTime, selModules, optDocDate.IsChecked.Value, mSystemVariables.MainForm.blnBPToolsMode, mSystemVariables.PL_oCurrentUser.UserName)

            If mDT.Rows.Count > 0 Then
                Dim mvRow As DataRow
                Dim mNewRow As DataRow
                For Each mvRow In mDT.Rows
                    ' Copies each row into tblInvDoc by column position, so the order of these
                    ' assignments must match the typed table's columns.
                    mNewRow = myDataSet.tblInvDoc.Rows.Add()
                    mNewRow.Item(0) = CType(mvRow("lngEntID"), Long)
                    mNewRow.Item(1) = CType(mvRow("strInvDocID"), String)
                    ' A missing journal ID is stored as 0 rather than DBNull.
                    If Not IsDBNull(mvRow("lngJourID")) Then
                        mNewRow.Item(2) = CType(mvRow("lngJourID"), Long)
                    Else
                        mNewRow.Item(2) = 0
                    End If
                    mNewRow.Item(3) = CType(mvRow("dteSystemDate"), Date)
                    mNewRow.Item(4) = CType(mvRow("dteJournalDate"), Date)
                    mNewRow.Item(5) = CType(mvRow("strUserName"), String)
                    ' The display name gets the description appended after a space when one
                    ' exists; otherwise it is the vendor name alone.
                    If Not IsDBNull(mvRow("strVendDesc")) Then
                        mNewRow.Item(6) = CType(mvRow("strVendName"), String) + " " + CType(mvRow("strVendDesc"), String)
                    Else
                        mNewRow.Item(6) = CType(mvRow("strVendName"), String)
                    End If
                    mNewRow.Item(7) = CType(mvRow("decTotal"), Decimal)
                    If Not IsDBNull(mvRow("strVendDesc")) Then mNewRow.Item(8) = CType(mvRow("strVendDesc"), String)
                    mNewRow.Item(9) = CType(mvRow("intRevisionNumber"), Integer)
                    mNewRow.Item(10) = CType(mvRow("intModule"), Integer)
                Next
            End If
            ' Raised here so the local Catch below shows "blank report" once and sets
            ' blnErrorSent; OK then finds no rows and stays silent.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            mDTDT = New DataTable
            ' Line query; the same dates, module list and date-basis flag as the header query.
            mDTDT = dal.ucRptOrigInvPDT(dtpStart.DateTime, dtpFinish.DateTime, selModules, optDocDate.IsChecked.Value)

            If mDTDT.Rows.Count > 0 Then
                Dim mvRowDT As DataRow
                Dim mNewRowDT As DataRow
                For Each mvRowDT In mDTDT.Rows
                    ' Column 9 is never set here, and column 15 always starts as False.
                    mNewRowDT = myDataSet.tblInvDocDT.Rows.Add()
                    mNewRowDT.Item(0) = CType(mvRowDT("lngEntID"), Long)
                    mNewRowDT.Item(1) = CType(mvRowDT("intLineNo"), Integer)
                    mNewRowDT.Item(2) = CType(mvRowDT("strPartNumber"), String)
                    mNewRowDT.Item(3) = CType(mvRowDT("strLocation"), String)
                    mNewRowDT.Item(4) = CType(mvRowDT("strPartDesc"), String)
                    mNewRowDT.Item(5) = CType(mvRowDT("decBuyQty"), Decimal)
                    mNewRowDT.Item(6) = CType(mvRowDT("Unit"), String)
                    ' Price, discount, tax and line total are rounded to 2 places, e.g. 12.345
                    ' becomes 12.34 under the default banker's rounding.
                    mNewRowDT.Item(7) = Math.Round(CType(mvRowDT("Price"), Decimal), 2)
                    mNewRowDT.Item(8) = Math.Round(CType(mvRowDT("Discount"), Decimal), 2)
                    mNewRowDT.Item(10) = CType(mvRowDT("TaxCode"), String)
                    mNewRowDT.Item(11) = Math.Round(CType(mvRowDT("TaxAmount"), Decimal), 2)
                    mNewRowDT.Item(12) = Math.Round(CType(mvRowDT("decLineTotInc"), Decimal), 2)
                    mNewRowDT.Item(13) = CType(mvRowDT("intRevisionNumber"), Integer)
                    mNewRowDT.Item(14) = mvRowDT("uidTransactionID")
                    mNewRowDT.Item(15) = False
                    mNewRowDT.Item(16) = CType(mvRowDT("strInvDocID"), String)
                Next
            End If
            ' Orders the lines by invoice, revision, entry ID, then line number.
            myDataSet.Tables(1).DefaultView.Sort = "Invoice ASC, RevisionNumber ASC, lngEntID ASC, LineNo ASC"

        Catch ex As Palladium.Common.Settings.NoDataFoundException
            ' Flag lets OK know this failure was already reported.
            blnErrorSent = True
            Dim frmError As New DXChildErrorDialog
            frmError.Show(ex, False)
            frmError.ShowDialog()
        Catch ex As Exception
            blnErrorSent = True
            Dim frmError As New DXChildErrorDialog
            frmError.Show(ex, False)
            frmError.ShowDialog()
            ' Rethrown so OK abandons the report; OK sees blnErrorSent and shows no second dialog.
            Throw
        Finally
            Try
                ' State is a ConnectionState value; any nonzero state counts as True and closes
                ' the shared connection, and errors from closing are ignored.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Validates the selection, loads the data, builds the export and viewer reports, then hides
    ''' the host form with an OK result.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If IsLoading Then
            Exit Sub
        End If

        ' With "All" checked the four codes are added only once, because each single-type line
        ' also requires "All" to be unchecked.
        lstModule.Clear()
        If cboPurchaseInv.IsChecked And Not cboPurchaseAll.IsChecked Then lstModule.Add(4)
        If cboPurchaseOrd.IsChecked And Not cboPurchaseAll.IsChecked Then lstModule.Add(5)
        If cboPurchaseReq.IsChecked And Not cboPurchaseAll.IsChecked Then lstModule.Add(6)
        If cboPurchaseRet.IsChecked And Not cboPurchaseAll.IsChecked Then lstModule.Add(9)
        If cboPurchaseAll.IsChecked Then
            lstModule.Add(4)
            lstModule.Add(5)
            lstModule.Add(6)
            lstModule.Add(9)
        End If

        If lstModule.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("A Document Type hasn't been Selected.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Goes ahead when start is on or before finish. Otherwise the warning is shown and, since
        ' its only button is OK, the report is skipped; e.g. start 1 March and finish 1 February
        ' stops here.
        If dtpStart.DateTime <= dtpFinish.DateTime OrElse System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", _
                    System.Windows.Forms.Application.ProductName, _
                    System.Windows.Forms.MessageBoxButtons.OK, _
                    System.Windows.Forms.MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.OK Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
            IsLoading = True
            Try
                ' LoadQuery swallows the no-data case, so the row check below is what stops the
                ' run.
                LoadQuery()
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export copy is built and run before the viewer copy.
                LoadReportToExport(myDataSet)
                aReport = New arOrigInv("", "", "Purchase")
                aReport.DsOrigInv1.Merge(myDataSet)

                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = dtpStart.DateTime
                aReport.FinishDate.Value = dtpFinish.DateTime
                aReport.DocumentType.Value = "Purchase"

                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                ' Only the first run opens a viewer; it keeps a reference to this control and to
                ' the host form.
                If Not IsRedo Then
                    Dim RptFormActive As New RptReportViewer(Nothing)
                    RptFormActive.objUserControl = Me
                    RptFormActive.objParentForm = parentForm
                    RptFormActive.strReportFilterName = Common.strPurchaseDocuments
                    RptFormActive.btnRedo.Visibility = Visibility.Visible
                    RptFormActive.Title = "Original Purchase Documents"
                    Dim uriSource As New Uri("pack://application:,,,/Resources/Document_Black_List.ico", UriKind.RelativeOrAbsolute)
                    RptFormActive.Icon = System.Windows.Media.Imaging.BitmapFrame.Create(uriSource)
                    RptFormActive.vvReport.LoadDocument(aReport)
                    Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, RptFormActive)
                    RptFormActive.Show()
                    ' Closing the viewer closes the host form through RptReportViewerClosed.
                    AddHandler RptFormActive.Closed, AddressOf RptReportViewerClosed
                End If

                If Not IsNothing(parentForm) Then
                    parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                    parentForm.Hide()
                    IsLoading = False
                End If

            Catch ex As Exception
                ' LoadQuery already showed this error, so just reset the flag for the next run.
                If blnErrorSent = True Then
                    blnErrorSent = False
                Else
                    Dim frmError As New DXChildErrorDialog
                    frmError.Show(ex, False)
                    frmError.ShowDialog()
                End If
            Finally
                Try
                    IsLoading = False
                    If mSystemVariables.cn.State Then
                        mSystemVariables.cn.Close()
                    End If
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hides the host form with a Cancel result without closing it.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the viewer window closes; the host form is closed, not just hidden.
    ''' </summary>
    Private Sub RptReportViewerClosed()
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    Private Sub optDocDate_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub optEntDate_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Checking "All" checks the four type boxes and records blnAllChecked for their Unchecked
    ''' handlers.
    ''' </summary>
    Private Sub cboPurchaseAll_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If cboPurchaseAll.IsChecked Then
            cboPurchaseInv.IsChecked = True
            cboPurchaseOrd.IsChecked = True
            cboPurchaseReq.IsChecked = True
            cboPurchaseRet.IsChecked = True
            blnAllChecked = True
        End If
    End Sub

    ''' <summary>
    ''' A user clearing "All" (blnUnchecked False) clears every type box with blnAllUnchecked set.
    ''' When a type box cleared "All" (blnUnchecked True), only the flag is reset and the other
    ''' boxes keep their state.
    ''' </summary>
    Private Sub cboPurchaseAll_Unchecked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If Not blnUnchecked And Not cboPurchaseAll.IsChecked Then
            blnAllUnchecked = True
            cboPurchaseInv.IsChecked = False
            cboPurchaseOrd.IsChecked = False
            cboPurchaseReq.IsChecked = False
            cboPurchaseRet.IsChecked = False
            blnUnchecked = False
        ElseIf blnUnchecked Then
            cboPurchaseAll.IsChecked = False
            blnUnchecked = False
        End If
        ' Runs on every path, so a cascade started while "All" was checked ends with blnAllChecked
        ' False.
        blnAllChecked = False
    End Sub

    ''' <summary>
    ''' Checks "All" once all four boxes are checked; that raises cboPurchaseAll_Checked, and its
    ''' re-checks raise no events since WPF fires Checked only on a change.
    ''' </summary>
    Private Sub cboPurchaseInv_Checked(sender As Object, e As RoutedEventArgs)
        If cboPurchaseInv.IsChecked AndAlso cboPurchaseOrd.IsChecked AndAlso cboPurchaseReq.IsChecked AndAlso cboPurchaseRet.IsChecked Then
            cboPurchaseAll.IsChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing one box while all were checked: the third branch clears blnAllChecked and sets
    ''' blnUnchecked, so the "All" Unchecked handler leaves the other three checked. Clearing it
    ''' during an "All" cascade takes the second branch, where setting "All" False again raises no
    ''' event.
    ''' </summary>
    Private Sub cboPurchaseInv_Unchecked(sender As Object, e As RoutedEventArgs)
        If Not blnAllUnchecked AndAlso Not cboPurchaseInv.IsChecked AndAlso Not blnAllChecked Then
            blnUnchecked = True
            cboPurchaseAll.IsChecked = False
        ElseIf blnAllUnchecked AndAlso Not cboPurchaseInv.IsChecked AndAlso Not blnAllChecked Then
            cboPurchaseAll.IsChecked = False
        ElseIf blnAllChecked Then
            blnAllChecked = False
            blnUnchecked = True
            cboPurchaseAll.IsChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cboPurchaseInv_Checked.
    ''' </summary>
    Private Sub cboPurchaseOrd_Checked(sender As Object, e As RoutedEventArgs)
        If cboPurchaseInv.IsChecked AndAlso cboPurchaseOrd.IsChecked AndAlso cboPurchaseReq.IsChecked AndAlso cboPurchaseRet.IsChecked Then
            cboPurchaseAll.IsChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Same flag logic as cboPurchaseInv_Unchecked, applied to the orders box.
    ''' </summary>
    Private Sub cboPurchaseOrd_Unchecked(sender As Object, e As RoutedEventArgs)
        If Not blnAllUnchecked AndAlso Not cboPurchaseOrd.IsChecked AndAlso Not blnAllChecked Then
            blnUnchecked = True
            cboPurchaseAll.IsChecked = False
        ElseIf blnAllUnchecked AndAlso Not cboPurchaseOrd.IsChecked AndAlso Not blnAllChecked Then
            cboPurchaseAll.IsChecked = False
        ElseIf blnAllChecked Then
            blnAllChecked = False
            blnUnchecked = True
            cboPurchaseAll.IsChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cboPurchaseInv_Checked.
    ''' </summary>
    Private Sub cboPurchaseReq_Checked(sender As Object, e As RoutedEventArgs)
        If cboPurchaseInv.IsChecked AndAlso cboPurchaseOrd.IsChecked AndAlso cboPurchaseReq.IsChecked AndAlso cboPurchaseRet.IsChecked Then
            cboPurchaseAll.IsChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Same flag logic as cboPurchaseInv_Unchecked, applied to the requisitions box.
    ''' </summary>
    Private Sub cboPurchaseReq_Unchecked(sender As Object, e As RoutedEventArgs)
        If Not blnAllUnchecked AndAlso Not cboPurchaseReq.IsChecked AndAlso Not blnAllChecked Then
            blnUnchecked = True
            cboPurchaseAll.IsChecked = False
        ElseIf blnAllUnchecked AndAlso Not cboPurchaseReq.IsChecked AndAlso Not blnAllChecked Then
            cboPurchaseAll.IsChecked = False
        ElseIf blnAllChecked Then
            blnAllChecked = False
            blnUnchecked = True
            cboPurchaseAll.IsChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as cboPurchaseInv_Checked.
    ''' </summary>
    Private Sub cboPurchaseRet_Checked(sender As Object, e As RoutedEventArgs)
        If cboPurchaseInv.IsChecked AndAlso cboPurchaseOrd.IsChecked AndAlso cboPurchaseReq.IsChecked AndAlso cboPurchaseRet.IsChecked Then
            cboPurchaseAll.IsChecked = True
        End If
    End Sub

    ''' <summary>
    ''' Same flag logic as cboPurchaseInv_Unchecked, applied to the returns box.
    ''' </summary>
    Private Sub cboPurchaseRet_Unchecked(sender As Object, e As RoutedEventArgs)
        If Not blnAllUnchecked AndAlso Not cboPurchaseRet.IsChecked AndAlso Not blnAllChecked Then
            blnUnchecked = True
            cboPurchaseAll.IsChecked = False
        ElseIf blnAllUnchecked AndAlso Not cboPurchaseRet.IsChecked AndAlso Not blnAllChecked Then
            cboPurchaseAll.IsChecked = False
        ElseIf blnAllChecked Then
            blnAllChecked = False
            blnUnchecked = True
            cboPurchaseAll.IsChecked = False
        End If
    End Sub

    ''' <summary>
    ''' Builds and runs the export copy of the report from myDataSet, which LoadQuery filled, with
    ''' the same header values as the viewer copy.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset before Run so RemovePageHeader counts pages from 1 for this run.
        reportPageCount = 0
        aReportExport = New arOrigInv("", "", "Purchase")
        aReportExport.DsOrigInv1.Merge(myDataSet)

        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.DocumentType.Value = "Purchase"

        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        Dim textBox As GrapeCity.ActiveReports.SectionReportModel.TextBox
        textBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim label As GrapeCity.ActiveReports.SectionReportModel.Label
        label = New GrapeCity.ActiveReports.SectionReportModel.Label
        ' Switches every TextBox and Label in every section to NoWrap, matched by the control's
        ' type name.
        For i = 0 To aReportExport.Sections.Count - 1
            For ictlCounter = 0 To aReportExport.Sections(i).Controls.Count - 1
                If aReportExport.Sections(i).Controls(ictlCounter).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(i).Controls(ictlCounter), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(i).Controls(ictlCounter).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(ictlCounter), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' Hooked before Run so each page-start event can hide sections.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' On a three-page run the count goes 1, 2, 3: Section2 is shown only on page 1, and Section5
    ''' and the ReportInfo1 control are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1

        If reportPageCount > 1 Then
            TryCast(sender, arOrigInv).Sections("Section2").Visible = False
        End If
        TryCast(sender, arOrigInv).Sections("Section5").Visible = False
        TryCast(sender, arOrigInv).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
