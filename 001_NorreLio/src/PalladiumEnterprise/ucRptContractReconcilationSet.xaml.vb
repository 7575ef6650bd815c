' Shows the contract reconciliation report in a WPF user control that sits in a Windows Forms
' window through an ElementHost. On load it finds the owning form and opens the options dialog.
' Once that dialog yields a report, RefreshForm2 reads contract bill lines and sums each
' document's bill totals over two date ranges taken from the dialog. It then drops lines with
' nothing in either range and loads the finished report into vvReport. Errors are shown against
' the owning form and reopen the options dialog, and the shared connection is closed after each
' run.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls.Panel
Imports System.Windows.Controls.Primitives
Imports GrapeCity.ActiveReports.Viewer.Win
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' A fresh OptionsForm is created by every CallRptViewer call, and RefreshForm2 reads all of its
''' date ranges from it, so the dialog must have run before the report is built.
''' </summary>
Public Class ucRptContractReconcilationSet
    Private OptionsForm As frmRptContractReconcilation
    Private OptionsForm1 As ucRptContractReconcilation
    ''' <summary>
    ''' Filled by UserControl_Loaded. It owns the error dialog and supplies the window caption used
    ''' in export titles.
    ''' </summary>
    Private parentForm As Windows.Forms.Form = Nothing
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Rebuilt on every RefreshForm2 run and then handed to vvReport.
    ''' </summary>
    Private aReport As NorreLio.PalladiumEnterprise.Ent_ContractReconcilationReport
    Public vvReport As GrapeCity.ActiveReports.Viewer.Win.Viewer = New GrapeCity.ActiveReports.Viewer.Win.Viewer
    Friend WithEvents vvGrapeCityReport As Viewer = New GrapeCity.ActiveReports.Viewer.Win.Viewer
    Private aViewer As Viewer = New GrapeCity.ActiveReports.Viewer.Win.Viewer

    Private Sub ucRptContractReconcilationSet_OnLoaded(sender As Object, e As RoutedEventArgs)

        ' Both viewers get identical layout settings, so whichever host is visible shows the same
        ' frame.
        vvReport.CurrentPage = 0
        vvReport.Dock = System.Windows.Forms.DockStyle.Fill
        vvReport.GalleyMode = False
        vvReport.HyperlinkUnderline = False
        vvReport.Location = New System.Drawing.Point(3, 3)
        vvReport.Name = "aViewer"
        vvReport.PreviewPages = 0
        vvReport.Sidebar.ParametersPanel.ContextMenu = Nothing
        vvReport.Sidebar.ParametersPanel.Width = 180
        vvReport.Sidebar.SearchPanel.ContextMenu = Nothing
        vvReport.Sidebar.SearchPanel.Width = 180
        vvReport.Sidebar.ThumbnailsPanel.ContextMenu = Nothing
        vvReport.Sidebar.ThumbnailsPanel.Width = 180
        vvReport.Sidebar.TocPanel.ContextMenu = Nothing
        vvReport.Sidebar.TocPanel.Width = 180
        vvReport.Sidebar.Width = 180
        vvReport.Size = New System.Drawing.Size(1190, 483)
        vvReport.TabIndex = 0

        vvGrapeCityReport.CurrentPage = 0
        vvGrapeCityReport.Dock = System.Windows.Forms.DockStyle.Fill
        vvGrapeCityReport.GalleyMode = False
        vvGrapeCityReport.HyperlinkUnderline = False
        vvGrapeCityReport.Location = New System.Drawing.Point(3, 3)
        vvGrapeCityReport.Name = "aViewer"
        vvGrapeCityReport.PreviewPages = 0
        vvGrapeCityReport.Sidebar.ParametersPanel.ContextMenu = Nothing
        vvGrapeCityReport.Sidebar.ParametersPanel.Width = 180
        vvGrapeCityReport.Sidebar.SearchPanel.ContextMenu = Nothing
        vvGrapeCityReport.Sidebar.SearchPanel.Width = 180
        vvGrapeCityReport.Sidebar.ThumbnailsPanel.ContextMenu = Nothing
        vvGrapeCityReport.Sidebar.ThumbnailsPanel.Width = 180
        vvGrapeCityReport.Sidebar.TocPanel.ContextMenu = Nothing
        vvGrapeCityReport.Sidebar.TocPanel.Width = 180
        vvGrapeCityReport.Sidebar.Width = 180
        vvGrapeCityReport.Size = New System.Drawing.Size(1190, 483)
        vvGrapeCityReport.TabIndex = 0

        ' Only one host receives a viewer; if both hosts are visible, the first check wins and the
        ' second host stays empty.
        If wfhContractReconcilationReportViewer.Visibility = Windows.Visibility.Visible Then

            wfhContractReconcilationReportViewer.Child = vvReport

        ElseIf wfhContractReconcilationGrapeCityReportViewer.Visibility = Windows.Visibility.Visible Then

            wfhContractReconcilationGrapeCityReportViewer.Child = vvGrapeCityReport

        End If

    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles MyBase.Loaded

        ' Builds the data layer from the connection string that is current when the control loads.
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        ' Walks from this WPF visual to its Win32 source, then to the ElementHost that owns that
        ' handle, and on to the Windows Forms form containing it. parentForm stays Nothing when no
        ' HwndSource is found.
        Dim source As Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), Interop.HwndSource)

        If source IsNot Nothing Then

            Dim ucHost As Forms.Integration.ElementHost = TryCast(Forms.Control.FromChildHandle(source.Handle), Forms.Integration.ElementHost)

            parentForm = TryCast(ucHost.Parent, Windows.Forms.Form)

        End If

        ' Opening the options dialog right away means the user picks report options before
        ' anything is shown.
        Call CallRptViewer() 'Call report viewer dialog to generate report 

    End Sub

    ''' <summary>
    ''' Builds the reconciliation data set from the dialog's dates and loads it into vvReport. With
    ''' no dialog yet, it opens one instead, and CallRptViewer calls back here once a report exists.
    ''' </summary>
    Public Sub RefreshForm2()

        If OptionsForm Is Nothing Then

            Call CallRptViewer()

        Else

            'Local variable declaration
            Dim ds As SqlClient.SqlCommand
            Dim dsConBill As NorreLio.PalladiumEnterprise.dsContractReconcilation
            Dim SQL As String
            Dim ds1 As SqlClient.SqlCommand
            Dim Group As Boolean = False
            Dim GroupDebit As Decimal = 0
            Dim GroupCredit As Decimal = 0
            Dim ContractDocID As String
            Dim DocTotal As Decimal
            Dim ContractDocID1 As String
            Dim DocTotal1 As Decimal


            'Start of error handling routine
            Try

                'If database connection is not open then it tries to open it
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                aReport = New NorreLio.PalladiumEnterprise.Ent_ContractReconcilationReport

                dsConBill = New NorreLio.PalladiumEnterprise.dsContractReconcilation

                'Report options
                SQL = ""

                ds = New SqlClient.SqlCommand

                ds.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ds.Connection = mSystemVariables.cn

                SQL = "Select tblContractBillDT.strContDocID,tblContractBill.strCustName,tblCustomers.strCustDesc,tblContractBillDT.strPartNumber,tblContractBillDT.strPartDesc,tblContractBill.strContBillType, " _
                    & "'decOpenBalance'='0.00','decOpenBalance'='0.00','GroupSeq' = CASE WHEN tblContractBillDT.intType=5 THEN 0 " _
                    & "WHEN tblContractBillDT.intType=0 THEN 1 ELSE NULL END from tblContractBillDT INNER JOIN tblContractBill ON tblContractBillDT.strContDocID=tblContractBill.strContDocID INNER JOIN " _
                    & "tblCustomers ON tblContractBill.strCustName=tblCustomers.strCustName Group by tblContractBill.strContBillType,tblContractBillDT.strContDocID,tblContractBill.strCustName,tblCustomers.strCustDesc,tblContractBillDT.strPartNumber,tblContractBillDT.strPartDesc,tblContractBillDT.intType " _
                    & "Order by GroupSeq,tblContractBillDT.strContDocID"

                ds.CommandText = SQL
                Using drCustomers As SqlClient.SqlDataReader = ds.ExecuteReader

                    While drCustomers.Read

                        ' Column 8 is GroupSeq, which the query leaves NULL unless intType is 5 or
                        ' 0, so only those bill lines become report rows.
                        If Not drCustomers.IsDBNull(8) Then


                            Dim dt As DataRow = dsConBill.tblContractReconcilation1.Rows.Add

                            dt(0) = CType(drCustomers(0), String)
                            dt(1) = CType(drCustomers(1), String)
                            dt(2) = CType(drCustomers(2), String)
                            dt(3) = CType(drCustomers(3), String)
                            dt(4) = CType(drCustomers(4), String)
                            dt(5) = CType(drCustomers(5), String)
                            ' Columns 6 and 7 start from the query's constant opening balance; the
                            ' two date-range passes below add document totals onto these values.
                            If OptionsForm.UcRptContractReconcilation1.dtpStart.Text = OptionsForm.UcRptContractReconcilation1.dtpStart.Text Then
                                dt(6) = CType(drCustomers(6), Decimal)
                            Else
                                dt(6) = 0D
                            End If
                            If OptionsForm.UcRptContractReconcilation1.dtpStartConcilation.Text = OptionsForm.UcRptContractReconcilation1.dtpStartConcilation.Text Then
                                dt(7) = CType(drCustomers(7), Decimal)
                            Else
                                dt(7) = 0D
                            End If
                            ' Columns 8 to 11 are filled with numbers so the grouping steps below
                            ' can cast them without meeting DBNull.
                            dt(8) = 0
                            dt(9) = 0D
                            dt(10) = 0
                            dt(11) = 0D
                            ' GroupSeq is kept in column 12; the query orders rows with intType 5
                            ' (sequence 0) before intType 0 (sequence 1), then by document ID.
                            dt(12) = CType(drCustomers(8), Integer)

                        End If

                    End While

                    drCustomers.Close()

                End Using


                'If no data found then raise an error
                If (dsConBill.Tables(0).Rows.Count = 0) Then
                    ' Thrown inside the Try, so the catch shows this message and reopens the
                    ' options dialog.
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                End If

                ds1 = New SqlClient.SqlCommand
                ds1.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ds1.Connection = mSystemVariables.cn
                ' Sums decTotal per contract document for journal dates inside the inclusive
                ' start-to-finish range.
                ds1.CommandText = "SELECT tblContractBill.strContDocID, SUM(tblContractBill.decTotal) FROM tblContractBill WHERE (tblContractBill.dteJournalDate >= @SQStart) AND (tblContractBill.dteJournalDate <= @SQFinish) GROUP BY tblContractBill.strContDocID"

                ds1.Parameters.AddWithValue("@SQStart", OptionsForm.UcRptContractReconcilation1.dtpStart.DateTime)
                ds1.Parameters.AddWithValue("@SQFinish", OptionsForm.UcRptContractReconcilation1.dtpFinish.DateTime)
                Using dr1 As SqlClient.SqlDataReader = ds1.ExecuteReader
                    While dr1.Read

                        ContractDocID = CType(dr1(0), String)
                        DocTotal = CType(dr1(1), Decimal)

                        ' A document can have several part lines, so every matching row gets the
                        ' whole document total. For example, a document totalling 150 with two
                        ' part rows adds 150 to column 6 of both.
                        For Each drRow As DataRow In dsConBill.tblContractReconcilation1.Rows

                            If CType(drRow(0), String) = ContractDocID Then

                                drRow(6) = CType(drRow(6), Decimal) + DocTotal

                            End If

                        Next

                    End While

                    dr1.Close()
                End Using

                ' The command is reused with the same parameter names, so the old parameters must
                ' be cleared before adding new ones.
                ds1.Parameters.Clear()

                ds1.CommandText = "SELECT tblContractBill.strContDocID, SUM(tblContractBill.decTotal) FROM tblContractBill WHERE (tblContractBill.dteJournalDate >= @SQStart) AND (tblContractBill.dteJournalDate <= @SQFinish) GROUP BY tblContractBill.strContDocID"

                ' This pass uses the reconciliation dates and accumulates into column 7 instead of
                ' column 6.
                ds1.Parameters.AddWithValue("@SQStart", OptionsForm.UcRptContractReconcilation1.dtpStartConcilation.DateTime)
                ds1.Parameters.AddWithValue("@SQFinish", OptionsForm.UcRptContractReconcilation1.dtpFinishConcilation.DateTime)
                Using dr1 As SqlClient.SqlDataReader = ds1.ExecuteReader
                    While dr1.Read

                        ContractDocID1 = CType(dr1(0), String)
                        DocTotal1 = CType(dr1(1), Decimal)

                        For Each drRow As DataRow In dsConBill.tblContractReconcilation1.Rows

                            If CType(drRow(0), String) = ContractDocID1 Then

                                drRow(7) = CType(drRow(7), Decimal) + DocTotal1

                            End If

                        Next


                    End While

                    dr1.Close()
                End Using

                ' Walking backwards keeps RemoveAt from shifting rows that have not been visited
                ' yet. A row goes only when both period totals are exactly zero.
                For i As Integer = dsConBill.tblContractReconcilation1.Rows.Count - 1 To 0 Step -1

                    Dim drRow As DataRow = dsConBill.tblContractReconcilation1.Rows(i)

                    If CType(drRow(6), Decimal) = 0 And CType(drRow(7), Decimal) = 0 Then

                        dsConBill.tblContractReconcilation1.Rows.RemoveAt(i)

                    End If

                Next

                ' Each row's two totals are written into columns 9 and 11 of the row before it,
                ' and the first row writes into itself. With rows A (10, 5) and B (3, 2), step 0
                ' sets A to 10 and 5, then step 1 overwrites A with 3 and 2, while B keeps the
                ' zeros set earlier.
                For i As Integer = 0 To dsConBill.tblContractReconcilation1.Rows.Count - 1

                    Dim drRow As DataRow = dsConBill.tblContractReconcilation1.Rows(i)

                    If Group Then

                        Dim drRow1 As DataRow = dsConBill.tblContractReconcilation1.Rows(i - 1)

                        drRow1(8) = 1
                        drRow1(9) = GroupDebit
                        drRow1(10) = 1
                        drRow1(11) = GroupCredit
                        Group = False
                        ' Assigning Nothing to a Decimal resets it to zero.
                        GroupDebit = Nothing
                        GroupCredit = Nothing

                    Else

                        Dim drRow1 As DataRow = dsConBill.tblContractReconcilation1.Rows(IIf(i = 0, 0, i - 1))
                        drRow1(9) = CType(drRow(6), Decimal)
                        drRow1(11) = CType(drRow(7), Decimal)

                    End If

                Next

                If Group Then

                    Dim drRow As DataRow = dsConBill.tblContractReconcilation1.Rows(dsConBill.tblContractReconcilation1.Rows.Count - 1)

                    ' Column 8 was set to 0 when the row was created, so this test holds unless a
                    ' grouping step already marked the row.
                    If CType(drRow(8), Integer) = 0 Then

                        drRow(8) = 1
                        drRow(9) = GroupDebit
                        drRow(10) = 1
                        drRow(11) = GroupCredit

                    End If

                End If

                ' Checked again because the zero-total removal above may have emptied the table.
                If (dsConBill.Tables(0).Rows.Count = 0) Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The typed data set is merged into the report's own data set, which is what the
                ' report binds to.
                aReport.DsContractReconcilation1.Merge(dsConBill)

                'Add in text fields with Selection data
                aReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                ' Dates are written as day, abbreviated month and four-digit year for the report
                ' header fields.
                aReport.StartDate.Value = OptionsForm.UcRptContractReconcilation1.dtpStart.DateTime.ToString("dd-MMM-yyyy")
                aReport.FinishDate.Value = OptionsForm.UcRptContractReconcilation1.dtpFinish.DateTime.ToString("dd-MMM-yyyy")
                aReport.StartDate2.Value = OptionsForm.UcRptContractReconcilation1.dtpStartConcilation.DateTime.ToString("dd-MMM-yyyy")
                aReport.FinishDate2.Value = OptionsForm.UcRptContractReconcilation1.dtpFinishConcilation.DateTime.ToString("dd-MMM-yyyy")
                ' The currency decimal setting goes to the report as text.
                aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)

                'Launch Viewer
                vvReport.LoadDocument(aReport)

            Catch exp As Exception

                'Display error message
                mSystemVariables.ErrorDialog.Show(exp, parentForm, False)
                ' After an error the options dialog opens again so the user can change the
                ' selection and retry.
                Call CallRptViewer()

            Finally

                ' Errors while closing the shared connection are swallowed so they cannot escape
                ' the Finally block.
                Try

                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If

                Catch

                End Try

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Lets the user reopen the options dialog and rebuild the report.
    ''' </summary>
    Private Sub Redo_OnClick(sender As Object, e As RoutedEventArgs)
        CallRptViewer()
    End Sub

    Sub CallRptViewer()

        ' A new dialog each time means no selection carries over from a previous run except what
        ' the dialog itself restores.
        OptionsForm = New frmRptContractReconcilation

        OptionsForm.UcRptContractReconcilation1.IsRedo = True

        ' Modal, so nothing below runs until the user closes the dialog.
        OptionsForm.ShowDialog()

        ' The dialog's control only holds a report when one was generated, so cancelling leaves
        ' the current view as it is.
        If Not IsNothing(OptionsForm.UcRptContractReconcilation1.aReport) Then

            vvReport.LoadDocument(OptionsForm.UcRptContractReconcilation1.aReport)

            ' The report from the dialog is shown first, then replaced by the reconciliation
            ' report built by RefreshForm2.
            RefreshForm2()

        End If

    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimized, then brings it to the front.
    ''' </summary>
    Private Sub PbxError_OnMouseDown(sender As Object, e As MouseButtonEventArgs)

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()

    End Sub

    Private Sub btnPDF_Click(sender As System.Object, e As System.EventArgs) Handles btnPDF.Click
        ' The export title is the company name and the owning form's caption joined by a dash. The
        ' exports here and below take vvReport's current document and differ only in target format
        ' and the third Boolean argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, parentForm.Text), vvReport.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub bmnuExcel_Click(sender As System.Object, e As System.EventArgs) Handles bmnuExcel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, parentForm.Text), vvReport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub bmnuWord_Click(sender As System.Object, e As System.EventArgs) Handles bmnuWord.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, parentForm.Text), vvReport.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub btnExPDF_Click(sender As System.Object, e As System.EventArgs) Handles btnExPDF.Click
        ' Same as btnPDF_Click except the third argument is False.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, parentForm.Text), vvReport.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub bExportExcel_Click(sender As System.Object, e As System.EventArgs) Handles bExportExcel.Click
        ' Same as bmnuExcel_Click except the third argument is False.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, parentForm.Text), vvReport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub bExportWord_Click(sender As System.Object, e As System.EventArgs) Handles bExportWord.Click
        ' Same as bmnuWord_Click except the third argument is False.
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, parentForm.Text), vvReport.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


End Class


End Namespace
