' Builds a vendor reconciliation page report and either shows it in a viewer window or prints it.
' The constructor stores the recon date, vendor number and reconciled flag in fields, then calls
' LoadQuery. LoadQuery uses those fields to fill a dsVendorRecon table from the data layer. The
' constructor then loads the rdlx definition from the startup folder, sets the report parameters
' and hands the document to a viewer. The report gets its rows through the LocateDataSource
' handler, which returns the table LoadQuery filled. Errors show in an error dialog, and the
' shared connection is closed afterwards.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.Expressions.ExpressionObjectModel
Imports System.Windows


Namespace NorreLio.PalladiumEnterprise
Public Class clFormVendorReconReport
    Private myDataSet As dsVendorRecon
    Dim dal As Global.Palladium.DAL.DAL
    Friend uidYearID As Guid
    Private mstrVendorNo As String = ""
    Private mdteReconDate As DateTime
    Private mblnIsReconciled As Boolean = False

    Public Sub New(ByVal dteReconDate As Date, ByRef OwnerForm As Form, Optional strVendorNo As String = "", Optional ForPrint As Boolean = False, Optional blnIsReconciled As Boolean = False, Optional ByVal intCopies As Integer = 1)
        Dim rptView As New RptReportViewer
        ' These fields must be set before LoadQuery runs, because LoadQuery passes them to the
        ' data layer as its query arguments.
        mdteReconDate = dteReconDate
        mstrVendorNo = strVendorNo
        mblnIsReconciled = blnIsReconciled

        If Not String.IsNullOrWhiteSpace(strVendorNo) Then
            rptView.Title = "Vendor Recon For : " & strVendorNo
        Else
            rptView.Title = "Vendor Recon Worksheet"
        End If

        Try

            LoadQuery()
            ' LoadQuery has already shown its own error dialog and cleared the dataset, so leaving
            ' quietly here avoids showing a second dialog.
            If myDataSet Is Nothing Then Exit Sub

            ' An empty result is raised as an exception so that the Catch below shows the message
            ' and no empty report opens.
            If myDataSet.Tables(0).Rows.Count = 0 Then Throw New Exception("The report requested was blank and therefore cancelled.")

            ' The report definition is read from the application's startup folder, so a missing
            ' file ends up in the Catch dialog.
            Dim RptDefinition = New IO.FileInfo(Windows.Forms.Application.StartupPath & "\arVendorRecon.rdlx")
            Dim PageReport = New PageReport(RptDefinition)
            aReport = New PageDocument(PageReport)

            'Parameters
            Dim p1 As New ParameterValue
            p1.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(p1)
            Dim p2 As New ParameterValue
            p2.Value = Date.Now
            aReport.Parameters("AsAt").Values.Add(p2)
            Dim p3 As New ParameterValue
            p3.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.Parameters("DecimalPlaces").Values.Add(p3)
            Dim p4 As New ParameterValue
            p4.Value = mSystemVariables.PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(p4)
            Dim p5 As New ParameterValue
            p5.Value = dteReconDate.Year.ToString
            aReport.Parameters("Year").Values.Add(p5)
            Dim p6 As New ParameterValue
            ' The date is passed as text in month/day/four-digit-year form, and the year is passed
            ' separately as text.
            p6.Value = dteReconDate.ToString("MM/dd/yyyy")
            aReport.Parameters("ReconDate").Values.Add(p6)
            Dim p7 As New ParameterValue
            p7.Value = mSystemVariables.PL_NameVendors
            aReport.Parameters("VendorName").Values.Add(p7)

            Dim frmReportViewer As New RptReportViewer(aReport, True)
            frmReportViewer.objUserControl = Me
            frmReportViewer.objParentForm = OwnerForm

            ' Only the GrapeCity viewer host stays visible, and the other host is collapsed so it
            ' takes no space.
            frmReportViewer.wfhReportViewer.Visibility = Windows.Visibility.Collapsed
            frmReportViewer.wfhGrapeCityReportViewer.Visibility = Windows.Visibility.Visible

            frmReportViewer.strReportFilterName = Common.strMultiPeriodIncomeStatement
            frmReportViewer.btnRedo.Visibility = Windows.Visibility.Hidden   'setting the reload button to be invisible

            frmReportViewer.Title = rptView.Title

            frmReportViewer.vvGrapeCityReport.LoadDocument(aReport)

            '(MDF-3573)-May 15, 2023-"Minimize button not working - Statements and lists (reports)"
            Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, frmReportViewer)

            ' When OwnerForm is Nothing the document is built but never printed or shown. When
            ' printing, it loops intCopies times, so a value below 1 prints nothing.
            If Not IsNothing(OwnerForm) Then
                If ForPrint Then
                    For intLoop2 = 1 To intCopies
                        GrapeCity.ActiveReports.PrintExtension.Print(aReport, False, False, False)
                    Next
                Else
                    frmReportViewer.Show()
                End If
            End If

        Catch oExp As Exception
            Dim DXChildError = New DXChildErrorDialog
            DXChildError.Show(oExp, False)
            DXChildError.ShowDialog()
        Finally
            Try
                ' State is tested as a number, so any state other than Closed (zero) closes the
                ' connection. Errors from Close are ignored so they cannot mask the original
                ' outcome.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Copies the data-layer rows into tblVendorRecon and puts each vendor's opening balances only
    ''' on that vendor's first row, so sums over the report count each balance once. This relies on
    ''' rows arriving grouped by vendor number: for vendors A, A, B, rows 1 and 3 get balances and
    ''' row 2 gets zeros.
    ''' </summary>
    Private Sub LoadQuery()

        Dim dtAccountDetails As DataTable
        Dim ChildRow As DataRow

        Try
            ' The data layer object is created once per instance and reused on later calls.
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            myDataSet = New dsVendorRecon
            dtAccountDetails = dal.ucRptVendorReconLoadQuery_1(mdteReconDate, mstrVendorNo, mblnIsReconciled)

            For i = 0 To dtAccountDetails.Rows.Count - 1
                ChildRow = CType(myDataSet.tblVendorRecon.Rows.Add(), DataRow)

                ChildRow(0) = CType(dtAccountDetails.Rows(i)(1), String)        'Vendor Account or rather Vendor number
                ChildRow(1) = CType(dtAccountDetails.Rows(i)(2), String)        'Vendor Name

                If i = 0 Then
                    ChildRow(2) = CType(dtAccountDetails.Rows(i)(4), Decimal)   'OpenBalanceDr
                    ChildRow(3) = CType(dtAccountDetails.Rows(i)(5), Decimal)   'OpenBalanceCr
                ElseIf (CType(dtAccountDetails.Rows(i)(1), String) <> CType(dtAccountDetails.Rows(i - 1)(1), String)) Then  'i not first row, and row value not the same as the previous row value
                    ChildRow(2) = CType(dtAccountDetails.Rows(i)(4), Decimal)   'OpenBalanceDr
                    ChildRow(3) = CType(dtAccountDetails.Rows(i)(5), Decimal)   'OpenBalanceCr
                Else
                    ChildRow(2) = 0     'OpenBalanceDr
                    ChildRow(3) = 0     'OpenBalanceCr
                End If

                ChildRow(5) = CType(dtAccountDetails.Rows(i)(6), Boolean)   'IsReconciled
                ChildRow(6) = CType(dtAccountDetails.Rows(i)(0), String)    'returns intIndex
                ChildRow(7) = CType(dtAccountDetails.Rows(i)(3), Decimal)   'TransTotal
                ChildRow(10) = CType(dtAccountDetails.Rows(i)(7), String)

            Next

        Catch oExp As Exception
            ' Clearing the dataset here is the signal the constructor checks to stop without
            ' building the report.
            myDataSet = Nothing
            Dim DXChildError = New DXChildErrorDialog
            DXChildError.Show(oExp, False)
            DXChildError.ShowDialog()
        Finally
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch

            End Try


        End Try
    End Sub
    Public WithEvents aReport As PageDocument
    ''' <summary>
    ''' The report raises this when it needs data, and it receives the filled table. It runs only
    ''' after the constructor has confirmed that myDataSet is set.
    ''' </summary>
    Private Sub aReport_LocateDataSource(sender As Object, args As LocateDataSourceEventArgs) Handles aReport.LocateDataSource
        args.Data = myDataSet.tblVendorRecon
    End Sub

End Class
End Namespace
