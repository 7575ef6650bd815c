' A WPF user control that takes a date range, a date-basis option and four document-type check
' boxes, and builds a document transaction report from them. OK_Button_Click checks the range and
' calls LoadQuery. LoadQuery fetches a four-table DataSet and copies the rows of the checked types
' into myDataSet. That data then feeds two arDocTrans instances: aReport, which is shown in a
' viewer, and aReportExport, which is run at once with text wrapping off and page headers trimmed.
' IsLoading blocks re-entry during a load, Result tells the caller whether a report was produced,
' and when IsRedo is set no new viewer is opened.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports System.Data
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Core


Namespace NorreLio.PalladiumEnterprise
Public Class ucRptDocTrans

    ''' <summary>
    ''' Recreated on every LoadQuery call; this is the instance loaded into the viewer.
    ''' </summary>
    Public aReport As arDocTrans
    ''' <summary>
    ''' Replaced on every LoadQuery call so rows never carry over between runs; both report
    ''' instances merge from it.
    ''' </summary>
    Private myDataSet As New dsDocTrans
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Created on first use from the current connection string and reused by later loads.
    ''' </summary>
    Private dataLayer As DAL
    ''' <summary>
    ''' Reset by LoadReportToExport and advanced once per page by RemovePageHeader, so it acts as
    ''' the current page number while the export report runs.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Built and run by LoadReportToExport before aReport is shown.
    ''' </summary>
    Public aReportExport As arDocTrans


    ''' <summary>
    ''' Set while a load is in progress so a second OK click returns at once; the Finally block in
    ''' OK_Button_Click clears it.
    ''' </summary>
    Public IsLoading As Boolean = False
    ''' <summary>
    ''' True only after a report was built and the control hidden; set False by Cancel and by the
    ''' viewer closing.
    ''' </summary>
    Public Result As Boolean = False

#Region "Initializations"

#End Region

    ''' <summary>
    ''' The query always fetches all four tables for the chosen date basis and range, and the check
    ''' boxes only decide which tables are copied. Table 0 holds invoices, 1 receipts, 2 purchases
    ''' and 3 payments. For example, with invoices and payments checked and 3 and 2 source rows,
    ''' tblDocTrans gets 5 rows, invoices first.
    ''' </summary>
    Private Sub LoadQuery()

        Try

            If dataLayer Is Nothing Then
                dataLayer = New DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            aReport = New arDocTrans
            myDataSet = New dsDocTrans

            Dim dsReport As DataSet
            dsReport = dataLayer.ucRptDocTransLoadQuery_1(optEntDate.IsChecked, dtpStart.DateTime, dtpFinish.DateTime)

            ' When the data layer returns Nothing, myDataSet stays empty and the caller reports a
            ' blank report.
            If IsNothing(dsReport) = False Then

                ' Each row is copied column by column: 0, 1, 4 and 6 as strings, 2 and 3 as dates,
                ' 5 as Long and 7 as Decimal. A DBNull in any of these makes the conversion throw
                ' and ends in the Catch block.
                If chkInvoices.IsChecked AndAlso dsReport.Tables(0).Rows.Count > 0 Then

                    For X = 0 To dsReport.Tables(0).Rows.Count - 1
                        Dim nRow As DataRow
                        nRow = myDataSet.tblDocTrans.Rows.Add()
                        nRow(0) = CStr(dsReport.Tables(0).Rows(X)(0))
                        nRow(1) = CStr(dsReport.Tables(0).Rows(X)(1))
                        nRow(2) = CDate(dsReport.Tables(0).Rows(X)(2))
                        nRow(3) = CDate(dsReport.Tables(0).Rows(X)(3))
                        nRow(4) = CStr(dsReport.Tables(0).Rows(X)(4))
                        nRow(5) = CLng(dsReport.Tables(0).Rows(X)(5))
                        nRow(6) = CStr(dsReport.Tables(0).Rows(X)(6))
                        nRow(7) = CDec(dsReport.Tables(0).Rows(X)(7))
                    Next

                End If
                If chkReceipts.IsChecked AndAlso dsReport.Tables(1).Rows.Count > 0 Then

                    For X = 0 To dsReport.Tables(1).Rows.Count - 1
                        Dim nRow As DataRow
                        nRow = myDataSet.tblDocTrans.Rows.Add()
                        nRow(0) = CStr(dsReport.Tables(1).Rows(X)(0))
                        nRow(1) = CStr(dsReport.Tables(1).Rows(X)(1))
                        nRow(2) = CDate(dsReport.Tables(1).Rows(X)(2))
                        nRow(3) = CDate(dsReport.Tables(1).Rows(X)(3))
                        nRow(4) = CStr(dsReport.Tables(1).Rows(X)(4))
                        nRow(5) = CLng(dsReport.Tables(1).Rows(X)(5))
                        nRow(6) = CStr(dsReport.Tables(1).Rows(X)(6))
                        nRow(7) = CDec(dsReport.Tables(1).Rows(X)(7))
                    Next

                End If
                If chkPurchases.IsChecked AndAlso dsReport.Tables(2).Rows.Count > 0 Then

                    For X = 0 To dsReport.Tables(2).Rows.Count - 1
                        Dim nRow As DataRow
                        nRow = myDataSet.tblDocTrans.Rows.Add()
                        nRow(0) = CStr(dsReport.Tables(2).Rows(X)(0))
                        nRow(1) = CStr(dsReport.Tables(2).Rows(X)(1))
                        nRow(2) = CDate(dsReport.Tables(2).Rows(X)(2))
                        nRow(3) = CDate(dsReport.Tables(2).Rows(X)(3))
                        nRow(4) = CStr(dsReport.Tables(2).Rows(X)(4))
                        nRow(5) = CLng(dsReport.Tables(2).Rows(X)(5))
                        nRow(6) = CStr(dsReport.Tables(2).Rows(X)(6))
                        nRow(7) = CDec(dsReport.Tables(2).Rows(X)(7))
                    Next

                End If
                If chkPayments.IsChecked AndAlso dsReport.Tables(3).Rows.Count > 0 Then

                    For X = 0 To dsReport.Tables(3).Rows.Count - 1
                        Dim nRow As DataRow
                        nRow = myDataSet.tblDocTrans.Rows.Add()
                        nRow(0) = CStr(dsReport.Tables(3).Rows(X)(0))
                        nRow(1) = CStr(dsReport.Tables(3).Rows(X)(1))
                        nRow(2) = CDate(dsReport.Tables(3).Rows(X)(2))
                        nRow(3) = CDate(dsReport.Tables(3).Rows(X)(3))
                        nRow(4) = CStr(dsReport.Tables(3).Rows(X)(4))
                        nRow(5) = CLng(dsReport.Tables(3).Rows(X)(5))
                        nRow(6) = CStr(dsReport.Tables(3).Rows(X)(6))
                        nRow(7) = CDec(dsReport.Tables(3).Rows(X)(7))
                    Next

                End If

            End If

        Catch oExcept As Exception
            ' display child form error dialog
            Dim form As New DXChildErrorDialog
            form.Show(oExcept, False)
            form.ShowDialog()
            ' Drop the rows copied before the failure so the caller sees an empty result.
            myDataSet.Clear()

        Finally
            Try
                ' State is a ConnectionState, and Closed is zero, so any other state counts as
                ' true and the shared connection is closed; errors while closing are swallowed.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub GoodToGo()
        ' OK stays enabled only while at least one document type is checked.
        If chkInvoices.IsChecked = False AndAlso chkPayments.IsChecked = False AndAlso chkPurchases.IsChecked = False AndAlso chkReceipts.IsChecked = False Then
            OK_Button.IsEnabled = False
        Else
            OK_Button.IsEnabled = True
        End If

    End Sub
    Private Sub ucRptDocTrans_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Set Checks
        If Not chkInvoices.IsChecked And Not chkPayments.IsChecked And Not chkReceipts.IsChecked And Not chkPurchases.IsChecked Then
            chkInvoices.IsChecked = True
            chkPayments.IsChecked = True
            chkReceipts.IsChecked = True
            chkPurchases.IsChecked = True
            dtpStart.EditValue = Date.Today
            dtpFinish.EditValue = Date.Today
            optEntDate.IsChecked = True

        End If

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click

        If IsLoading = True Then
            Return
        End If

        Try
            ' A start date after the finish date warns and exits before IsLoading is set, so the
            ' user can correct the dates and retry.
            If dtpStart.EditValue > dtpFinish.EditValue Then
                MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                Exit Sub
            End If
            IsLoading = True
            LoadQuery()

            ' An empty table means nothing matched, nothing was checked, or LoadQuery failed and
            ' cleared its rows. Throwing routes this to the error dialog, and no viewer opens.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            End If

            ' The export copy is built and run first; then aReport gets the same rows and
            ' parameter values.
            LoadReportToExport(myDataSet)

            aReport.DsDocTrans1.Merge(myDataSet)

            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName

            aReport.StartDate.Value = CStr(dtpStart.DateTime)
            aReport.FinishDate.Value = CStr(dtpFinish.DateTime)

            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)

            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            If IsRedo = False Then

                ' The viewer keeps a reference to this control so it can be shown again with
                ' changed settings.
                Dim form As New RptReportViewer(Nothing)
                form.objUserControl = Me 'pass an instance of this form to the viewer so it can be re-opened with the changes
                form.objParentForm = Me
                form.strReportFilterName = Common.strDocumentTransaction
                form.btnRedo.Visibility = Visibility.Visible
                form.Title = "Document Transactions"
                form.vvReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, form)
                ' Closing the viewer raises RptReportViewerClosed, which closes this control with
                ' Result False.
                form.Show()
                ' subscribe to your new event:

                AddHandler form.Closed, AddressOf RptReportViewerClosed


            End If

            If IsNothing(Me) Then
                Return
            End If
            ' Hiding rather than closing keeps the control and its settings alive while the viewer
            ' is open.
            Result = True
            Me.Hide()
            IsLoading = False

        Catch oExcept As Exception
            ' display child form error dialog
            Dim form As New DXChildErrorDialog
            form.Show(oExcept, False)
            form.ShowDialog()

        Finally
            Try
                ' Clearing the flag here means an exception cannot leave the OK button permanently
                ' ignored.
                IsLoading = False
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Handles the viewer's Closed event and ends this control, overriding the Result True set when
    ''' the report was shown.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsNothing(Me) Then
            Result = False
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Hides without closing, so the caller can read Result False and show the control again with
    ''' its settings intact.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Result = False
            Me.Hide()
        End If

    End Sub

    ''' <summary>
    ''' All four check box handlers recheck the OK button on every check and uncheck.
    ''' </summary>
    Private Sub chkInvoices_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles chkInvoices.Checked, chkInvoices.Unchecked
        GoodToGo()
    End Sub
    Private Sub chkReceipts_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles chkReceipts.Checked, chkReceipts.Unchecked
        GoodToGo()
    End Sub
    Private Sub chkPurchases_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles chkPurchases.Checked, chkPurchases.Unchecked
        GoodToGo()
    End Sub
    Private Sub chkPayments_CheckedChanged(sender As Object, e As RoutedEventArgs) Handles chkPayments.Checked, chkPayments.Unchecked
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Builds a second, standalone report from myDataSet with hyperlinks off and no wrapping, then
    ''' runs it so its pages exist before the on-screen report is shown.
    ''' </summary>
    Sub LoadReportToExport(dataSet As DataSet)
        'load the report object à la rptdoctrans
        reportPageCount = 0 'initilaise the page count for the report
        ' A fresh instance per call, so earlier data and handlers are not carried over.
        aReportExport = New arDocTrans

        aReportExport.DsDocTrans1.Merge(myDataSet)

        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName

        aReportExport.StartDate.Value = CStr(dtpStart.DateTime)
        aReportExport.FinishDate.Value = CStr(dtpFinish.DateTime)

        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)

        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        'Return report not ediable in viewer 
        aReportExport.IsHyperLinkEnabled = False

        ''Set all non edited values and wrapmode = 0
        Dim textControl As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim labelControl As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label
        ' Every control in every section is visited and matched by its short type name. Only
        ' TextBox and Label controls are switched to NoWrap, and other control types are left
        ' unchanged.
        For sectionIndex As Integer = 0 To aReportExport.Sections.Count - 1
            For Control As Integer = 0 To aReportExport.Sections(sectionIndex).Controls.Count - 1

                If aReportExport.Sections(sectionIndex).Controls(Control).GetType.Name = "TextBox" Then
                    textControl = CType(aReportExport.Sections(sectionIndex).Controls(Control), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                    textControl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

                If aReportExport.Sections(sectionIndex).Controls(Control).GetType.Name = "Label" Then
                    labelControl = CType(aReportExport.Sections(sectionIndex).Controls(Control), GrapeCity.ActiveReports.SectionReportModel.Label)
                    labelControl.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        'remove page header
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        ' Run renders the report now and raises PageStart for each page. The handler is attached
        ' first, so it also sees page one.
        aReportExport.Run()

    End Sub
    'Write the function used to remove the page header 
    Sub RemovePageHeader(sender As Object, e As EventArgs)
        'Page count control
        reportPageCount = reportPageCount + 1
        ' The page header in Section2 stays on page one only; with three pages the count reaches
        ' 1, 2 and 3, and Section2 is hidden on pages 2 and 3.
        If reportPageCount > 1 Then
            'Page heading
            TryCast(sender, arDocTrans).Sections("Section2").Visible = False
        End If


        ' Section5 is hidden on every page, and so is ReportInfo1 inside Section2.
        TryCast(sender, arDocTrans).Sections("Section5").Visible = False

        'remove the report info
        TryCast(sender, arDocTrans).Sections("Section2").Controls("ReportInfo1").Visible = False

    End Sub


End Class
End Namespace
