' Builds a summary aged-debtors report for every company checked in MCRMain.lvwCompanies, as a WPF
' control hosted in a Windows Forms ElementHost. On OK, LoadQuery moves the shared connection cn
' to each company's database and totals each customer's open transaction lines into tblAged, split
' into four age columns. Two page documents are then built from the same arAgedAnalysis.rdlx
' layout: aReport is shown in a viewer, and aReportExport has some header and footer items hidden.
' Both take their data from tblAged through LocateDataSource. The period limits come from the
' first checked company and set both the column split and the column headings.
Imports System.IO
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Export.Excel
Imports GrapeCity.ActiveReports.Export.Word
Imports System.Data.SqlClient


Public Class ucRptAgedSet

    ''' <summary>
    ''' Found in the Loaded handler from the ElementHost's parent; it stays Nothing when the control
    ''' is not hosted that way, and each use checks for that.
    ''' </summary>
    Dim parentForm As System.Windows.Forms.Form = Nothing

    Public WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument

    Dim myDataSet As New dsAged

    ''' <summary>
    ''' Public so outside code can set it; when True, the OK click rebuilds both documents but opens
    ''' no new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False

    Private Companies As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Age limits in days: at most intPeriod1 goes to column 3, at most intPeriod2 to column 4, at
    ''' most intPeriod3 to column 5, and anything older to column 6.
    ''' </summary>
    Dim intPeriod1 As Integer
    Dim intPeriod2 As Integer
    Dim intPeriod3 As Integer

    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Export copy of the report, rebuilt by LoadReportToExport on every OK click.
    ''' </summary>
    Public WithEvents aReportExport As GrapeCity.ActiveReports.Document.PageDocument

    ''' <summary>
    ''' Re-entry guard, so a second OK click during a load is ignored.
    ''' </summary>
    Public IsLoading As Boolean = False

    ''' <summary>
    ''' Fills tblAged with one row per customer per company. Exceptions are rethrown to
    ''' OK_Button_Click, and the connection is closed in every case.
    ''' </summary>
    Private Sub LoadQuery()
        'get the data
        Try
            Dim strSQL As String
            Dim strCheck As String
            Dim rowTo As DataRow

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' A new dataset on each run, so a redo does not add rows to the last result.
            myDataSet = New dsAged

            ' Defaults, reset on each run, that stay in force if tblCoOpts returns no row.
            intPeriod1 = 30
            intPeriod2 = 60
            intPeriod3 = 90
            Dim bolFirst As Boolean = True
            ' Each checked item selects database "paldb" plus the item text. All companies use the
            ' one connection, and their rows land in the same table.
            For Each item As System.Windows.Forms.ListViewItem In MCRMain.lvwCompanies.CheckedItems
                Companies.Add(item.Text)
                cn.ChangeDatabase("paldb" & item.Text)
                Dim strCoName As String = New SqlCommand("SELECT strName FROM tblCompany", cn).ExecuteScalar
                ' Only the first company's options are read, so all companies share its periods.
                ' If tblCoOpts has several rows, the last row read wins.
                If bolFirst Then
                    Dim myCommand As SqlCommand = New SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3 FROM tblCoOpts", cn)
                    Using myReader As SqlDataReader = myCommand.ExecuteReader
                        While myReader.Read
                            intPeriod1 = myReader(0)
                            intPeriod2 = myReader(1)
                            intPeriod3 = myReader(2)
                        End While
                        myReader.Close()
                    End Using
                    bolFirst = False
                End If
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                ' Takes non-reversed detail lines dated on or before the as-at date. It leaves out
                ' every transaction whose lines sum to zero in both decAmount and decAmountF as at
                ' that date. Sorting by customer name keeps each customer's lines together, which
                ' the row grouping below depends on.
                strSQL = "SELECT tblCustTrans.strCustName, tblCustTrans.dteJournalDate, tblCustTransDT.decAmount FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE"
                strSQL += " tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt AND tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt2 GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0) ORDER BY tblCustTrans.strCustName"
                cmd.CommandText = strSQL
                cmd.Parameters.AddWithValue("@SQAsAt", dtpAsAt.EditValue)
                ' The subquery has its own parameter name, so the same date is passed twice.
                cmd.Parameters.AddWithValue("@SQAsAt2", dtpAsAt.EditValue)
                strCheck = ""
                rowTo = Nothing
                Using myReader As SqlDataReader = cmd.ExecuteReader
                    Dim lngDate As Date
                    While myReader.Read
                        ' A new row starts whenever the customer name changes, compared without
                        ' case. Before that, the finished row is dropped if its total came to
                        ' zero.
                        If StrComp(strCheck, myReader(0), CompareMethod.Text) <> 0 Then
                            'remove any accounts where the sum of everything = 0.00
                            If Not rowTo Is Nothing Then
                                'ok, check if they all add up to 0.00
                                If rowTo(2) = 0 Then
                                    'remove - bail!
                                    myDataSet.tblAged.Rows.Remove(rowTo)
                                End If
                            End If
                            ' Columns are 0 company name, 1 customer, 2 total, and 3 to 6 the age
                            ' columns, all set to zero before any amount is added.
                            rowTo = myDataSet.tblAged.Rows.Add
                            rowTo(0) = strCoName
                            rowTo(1) = CStr(myReader(0))
                            For i As Integer = 2 To 6
                                rowTo(i) = 0D
                            Next
                        End If
                        strCheck = myReader(0)
                        lngDate = CDate(myReader(1))
                        rowTo(2) += CDec(myReader(2))
                        ' Ages are never negative, because the query drops later dates. Example
                        ' with limits 30/60/90 and as-at 31 March: a line dated 15 January is 75
                        ' days old, so it goes to column 5.
                        Dim lngDiff As Long = DateDiff(DateInterval.Day, lngDate, dtpAsAt.EditValue)
                        If lngDiff <= intPeriod1 Then
                            rowTo(3) += CDec(myReader(2))
                        ElseIf lngDiff <= intPeriod2 Then
                            rowTo(4) += CDec(myReader(2))
                        ElseIf lngDiff <= intPeriod3 Then
                            rowTo(5) += CDec(myReader(2))
                        Else
                            rowTo(6) += CDec(myReader(2))
                        End If
                    End While
                    'the last account of the company gets the same check
                    If Not rowTo Is Nothing Then
                        If rowTo(2) = 0 Then
                            myDataSet.tblAged.Rows.Remove(rowTo)
                        End If
                    End If
                    myReader.Close()
                End Using
            Next
        Catch ex As Exception
            ' The error is passed to the caller, which shows it and builds no report from
            ' the rows read before the failure.
            Throw
        Finally
            ' Errors on close are swallowed, so an exception from the query still reaches the
            ' caller unchanged.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Finds the hosting form and limits the as-at picker to the range from clMultiDates, with the
    ''' current year end as the default.
    ''' </summary>
    Private Sub ucRptAgedSet_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            Dim hwndSource As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
            If hwndSource IsNot Nothing Then
                Dim host As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Control.FromChildHandle(hwndSource.Handle), System.Windows.Forms.Integration.ElementHost)
                parentForm = TryCast(host.Parent, System.Windows.Forms.Form)
            End If

            Dim mDates As New clMultiDates
            Me.dtpAsAt.MinValue = mDates.LYStarted
            Me.dtpAsAt.MaxValue = mDates.CurrentYearEnds
            Me.dtpAsAt.EditValue = mDates.CurrentYearEnds

        Catch ex As Exception
            ' On failure, OK is disabled and a Cancel click is raised, which runs
            ' Cancel_Button_Click and hides the host form with a Cancel result.
            OK_Button.IsEnabled = False
            System.Windows.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
            Cancel_Button.RaiseEvent(New System.Windows.RoutedEventArgs(System.Windows.Controls.Primitives.ButtonBase.ClickEvent))
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: LoadQuery sets the periods and the dataset that the parameters and
    ''' LocateDataSource then read.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading Then
            Exit Sub
        End If

        Try
            IsLoading = True

            LoadQuery()

            ' An empty result is raised as an exception, so it is reported through the error
            ' dialog and no report is built.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If

            Dim fis As FileInfo
            ' The relative path is resolved against the process's current directory.
            fis = New FileInfo("arAgedAnalysis.rdlx")
            Dim arpt As PageReport = New PageReport(fis)
            Me.aReport = New GrapeCity.ActiveReports.Document.PageDocument(arpt)

            Dim p As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            p.Value = PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(p)
            p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            p.Value = dtpAsAt.EditValue
            aReport.Parameters("AsAt").Values.Add(p)
            p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            ' Headings follow the limits; with 30/60/90 they read "31 - 60", "61 - 90" and "91+".
            p.Value = CStr(intPeriod1 + 1) & " - " & intPeriod2
            aReport.Parameters("Period2Name").Values.Add(p)
            p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            p.Value = CStr(intPeriod2 + 1) & " - " & intPeriod3
            aReport.Parameters("Period3Name").Values.Add(p)
            p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            p.Value = CStr(intPeriod3 + 1) & "+"
            aReport.Parameters("Period4Name").Values.Add(p)
            p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            p.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(p)

            ' Built after aReport with the same parameters, so both documents show the same data.
            LoadReportToExport()

            If IsRedo = False Then
                Dim objReportViewer As New RptReportViewer(Nothing)
                objReportViewer.objUserControl = Me
                objReportViewer.objParentForm = Me.parentForm
                objReportViewer.wfhReportViewer.Visibility = System.Windows.Visibility.Collapsed
                objReportViewer.wfhGrapeCityReportViewer.Visibility = System.Windows.Visibility.Visible
                objReportViewer.strReportFilterName = Common.strSummaryAgeAnalysis
                objReportViewer.btnRedo.Visibility = System.Windows.Visibility.Visible
                objReportViewer.Title = "Summary Age Analysis"
                objReportViewer.vvGrapeCityReport.LoadDocument(aReport)
                objReportViewer.Show()
                ' Closing the viewer closes the host form with a Cancel result, through
                ' RptReportViewerClosed.
                AddHandler objReportViewer.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(parentForm) Then
            Else
                ' The form is only hidden here; it is closed later when the viewer closes.
                parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                parentForm.Hide()
            End If

            IsLoading = False
        Catch ex As Exception
            Dim objFrmChildError As New DXChildErrorDialog
            objFrmChildError.Show(ex, False)
            objFrmChildError.ShowDialog()
        Finally
            Try
                ' Also reset here, so the flag clears on the error path too, where the line above
                ' is skipped.
                IsLoading = False
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Serves both documents. It reads myDataSet when the report asks for data, so it always gets
    ''' the latest LoadQuery result.
    ''' </summary>
    Private Sub aReport_LocateDataSource(sender As Object, args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource, aReportExport.LocateDataSource
        args.Data = Me.myDataSet.Tables("tblAged")
    End Sub

    ''' <summary>
    ''' Ends the dialog once the report viewer is closed.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If IsNothing(parentForm) Then
        Else
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(parentForm) Then
        Else
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Depends on the periods and the dtpAsAt value that the OK click leaves behind.
    ''' </summary>
    Public Sub LoadReportToExport()
        Dim fis As FileInfo
        fis = New FileInfo("arAgedAnalysis.rdlx")
        Dim arpt As PageReport = New PageReport(fis)
        Me.aReportExport = New GrapeCity.ActiveReports.Document.PageDocument(arpt)

        Dim p As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        p.Value = PL_CurrentCompanyName
        Me.aReportExport.Parameters("CoName").Values.Add(p)
        p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        p.Value = dtpAsAt.EditValue
        Me.aReportExport.Parameters("AsAt").Values.Add(p)
        p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        p.Value = CStr(intPeriod1 + 1) & " - " & intPeriod2
        Me.aReportExport.Parameters("Period2Name").Values.Add(p)
        p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        p.Value = CStr(intPeriod2 + 1) & " - " & intPeriod3
        Me.aReportExport.Parameters("Period3Name").Values.Add(p)
        p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        p.Value = CStr(intPeriod3 + 1) & "+"
        Me.aReportExport.Parameters("Period4Name").Values.Add(p)
        p = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        p.Value = PL_ReportFooter
        Me.aReportExport.Parameters("Footer").Values.Add(p)

        'edit fields for export
        'hide page n of m fields
        aReportExport.PageReport.Report.PageHeader.ReportItems("PageNofM1").Visibility.Hidden = True
        ' These items are found by their names in the layout, so renaming them in the rdlx breaks
        ' this step.
        aReportExport.PageReport.Report.PageHeader.ReportItems("CoName1").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageHeader.ReportItems("Text13").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageFooter.ReportItems("Text2").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageFooter.ReportItems("Text14").Visibility.Hidden = True
        'set all fields to be growable 
        Dim objTextBoxCast As New GrapeCity.ActiveReports.PageReportModel.TextBox
        ' Only items placed directly in the body are visited; items nested inside other report
        ' items are not. Matching on the type name "TextBox" picks out text boxes before the cast.
        For i As Integer = 0 To Me.aReportExport.PageReport.Report.Body.ReportItems.Count - 1
            If Me.aReportExport.PageReport.Report.Body.ReportItems(i).[GetType]().Name = "TextBox" Then
                objTextBoxCast = aReportExport.PageReport.Report.Body.ReportItems(i)
                objTextBoxCast.CanGrow = True
            End If
        Next
    End Sub
End Class
