' Builds a customer sales-targets report from options chosen in a dialog. The Load event calls
' RefreshForm, which opens the dialog through the Redo button while no options have been accepted.
' An accepted dialog is stored in OptionsForm and RefreshForm runs again. RefreshForm reads active
' customers with their twelve period targets and invoice totals, works out target sums and
' variance per row into a typed dataset, and loads the report into the viewer. Alongside it, a
' second copy with unwrapped text and hidden sections is run for Excel output. PDF and Word output
' use the viewer's document instead.
Imports System.IO.Path
Imports System.Data.Common
Imports System.Drawing.Printing
Imports System.Printing
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DA
Imports NorreLio.Palladium.BS
Imports NorreLio.Common

Imports System.Data.SqlClient

Imports GrapeCity.ActiveReports

Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Extensibility.Rendering
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Export.Excel
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Export.Html.Section
Imports GrapeCity.ActiveReports.Export.Word.Section
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustSalesTargets
    ''' <summary>
    ''' Holds the last accepted options dialog, or Nothing until the first OK, which RefreshForm
    ''' uses to decide whether it must prompt first; reusing it keeps earlier selections when the
    ''' dialog reopens.
    ''' </summary>
    Private OptionsForm As frmRptCustSalesTargetsSet
    Private aReport As arCustSalesTargets
    ''' <summary>
    ''' Counts PageStart events of the export report so RemovePageHeader can tell the first page
    ''' from later ones; reset to zero before each export run.
    ''' </summary>
    Private reportPageCount As Integer = 0

#Region "Form Stuff"

    ''' <summary>
    ''' Any exception while releasing the report and viewer is swallowed so that closing the form is
    ''' never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If

            Viewer1.Dispose()

            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If

        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored dialog so previous choices reappear. On cancel, the form closes only when
    ''' nothing was accepted yet or the viewer holds no pages; otherwise the current report stays.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim dlg As frmRptCustSalesTargetsSet

        'Show dialog
        If OptionsForm Is Nothing Then
            dlg = New frmRptCustSalesTargetsSet()
        Else
            dlg = OptionsForm
        End If

        If dlg.ShowDialog(Me) <> DialogResult.OK Then
            If OptionsForm Is Nothing = True Or Viewer1.Document.Pages.Count = 0 Then
                'Cancel
                Close()
                Exit Sub
            End If
        Else

            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' OptionsForm must be set before RefreshForm, otherwise RefreshForm would still see
            ' Nothing and reopen the dialog.
            OptionsForm = dlg
            RefreshForm()
        End If

    End Sub

    Private Sub frmRptCustSalesTargets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On the first load RefreshForm finds no options and goes through btnRedo, so the dialog
        ' appears before any query runs.
        Text = PL_NameCustomer & " Sales Targets"
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Turns the budget dates into period numbers, runs one query, copies and derives values row by
    ''' row, then hands the dataset to both reports. Every failure path reopens the options dialog.
    ''' </summary>
    Overloads Sub RefreshForm()
        'Check if need to initialise
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Dim pStartPeriod As Integer
        Dim pFinishPeriod As Integer

        ' The budget start and finish dates become fiscal period numbers for the current or the
        ' previous year. If neither option is checked, both stay 0.
        If OptionsForm.optCurrentYear.Checked Then
            pStartPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpStartBudget.Value)
            pFinishPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpFinishBudget.Value)
        ElseIf OptionsForm.optPreviousYear.Checked Then
            pStartPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpStartBudget.Value)
            pFinishPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpFinishBudget.Value)
        End If

        ' Only the finish period is range-checked, because the period loop below reads reader
        ' columns up to pFinishPeriod + 3 and column 15 holds the last period.
        If pFinishPeriod > 12 Then
            MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened only if it isn't already open; the Finally block
            ' closes it again.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            aReport = New arCustSalesTargets
            Dim datRep As New dsCustSalesTargets

            Dim tmpCmd As New SqlCommand
            tmpCmd.Connection = cn

            Dim tmpSQL As String
            ' Reader columns 0 to 3 are customer text, 4 to 15 are decPeriod1 to decPeriod12, and
            ' 16 and 17 are sums of invoice subtotal and total for non-history invoices dated in
            ' the report range. ISNULL turns "no invoices" into 0. The inner join keeps only
            ' customers that have a target row.
            tmpSQL = "SELECT tblCustomers.strCustName, tblCustomers.strCustDesc, " &
                "tblCustomers.strContact, tblCustomers.strPhone," &
                "tblCustomersT.decPeriod1, tblCustomersT.decPeriod2, tblCustomersT.decPeriod3, " &
                "tblCustomersT.decPeriod4, tblCustomersT.decPeriod5," &
                "tblCustomersT.decPeriod6, tblCustomersT.decPeriod7, tblCustomersT.decPeriod8, " &
                "tblCustomersT.decPeriod9, tblCustomersT.decPeriod10, tblCustomersT.decPeriod11, " &
                "tblCustomersT.decPeriod12," &
                "(SELECT ISNULL(SUM(tblInvoiceDoc.decSubTotal),0) FROM tblInvoiceDoc " &
                    "WHERE (tblInvoiceDoc.bitHistoryTrans) = 0 AND (strCustName = tblCustomers.strCustName) " &
                    "AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)),"

            tmpSQL += "(SELECT ISNULL(SUM(tblInvoiceDoc.decTotal),0) FROM tblInvoiceDoc " &
                    "WHERE (tblInvoiceDoc.bitHistoryTrans) = 0 AND (strCustName = tblCustomers.strCustName) " &
                "AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQFinish)) " &
                "FROM tblCustomers INNER JOIN tblCustomersT ON tblCustomers.strCustName = tblCustomersT.strCustName " &
                "WHERE (tblCustomers.bitInactive) = 0"

            'Security
            If MainForm.blnBPToolsMode = False Then
                ' Outside tools mode a customer is listed only if its category has no security
                ' rows at all, or has a security row for the current user.
                tmpSQL += " AND strCustCategory IN (" &
                            "SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat " &
                            "LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " &
                            "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " &
                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec " &
                            "WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 " &
                            "AND tblCustomerCatSec.strUserName = @SQUserName))"

                tmpCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            tmpSQL += " ORDER BY strCustName"

            tmpCmd.CommandText = tmpSQL
            tmpCmd.CommandTimeout = PL_ReportTimeout

            ' The invoice date range comes from dtpStart and dtpFinish, separate from the budget
            ' dates that chose the periods.
            tmpCmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            tmpCmd.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)

            Using dr As SqlDataReader = tmpCmd.ExecuteReader()
                Dim datRow As DataRow

                While dr.Read = True
                    'transfer SQL data onto DataTable (datRep)
                    datRow = datRep.tblTargets.Rows.Add()
                    ' Column order in tblTargets must match these indexes: 0 to 3 text, 4 annual
                    ' target, 5 selected target, 6 actual, 7 variance.
                    datRow(0) = CStr(dr(0))
                    datRow(1) = CStr(dr(1))
                    datRow(2) = CStr(dr(2))
                    datRow(3) = CStr(dr(3))

                    'sum up all periods in table
                    Dim decTableSum As Decimal = 0
                    ' All twelve period columns are summed, giving the full-year target whatever
                    ' periods were selected.
                    For i = 4 To 15 Step 1
                        decTableSum += CDec(dr(i))
                    Next

                    datRow(4) = decTableSum

                    'sum up selected periods
                    Dim decSelectedSum As Decimal = 0
                    ' Period p sits in column p + 3. For example, start 3 and finish 5 sum columns
                    ' 6, 7 and 8, which are decPeriod3 to decPeriod5. If start is greater than
                    ' finish, the loop doesn't run and the sum is 0.
                    For i = pStartPeriod + 3 To pFinishPeriod + 3 Step 1
                        decSelectedSum += CDec(dr(i))
                    Next

                    datRow(5) = decSelectedSum

                    'get inv totals for selected periods 16, 17 = amount ex tax, amount inc tax)
                    If OptionsForm.chkIncTaxes.Checked = False Then
                        datRow(6) = CDec(dr(16))
                    Else
                        datRow(6) = CDec(dr(17))
                    End If

                    ' Variance is actual minus selected target. For example, sales of 1200 against
                    ' a target of 1000 give 200, and a negative value means the customer is under
                    ' target.
                    datRow(7) = CDec(datRow(6)) - decSelectedSum

                End While

                dr.Close()
            End Using

            ' An empty result is raised as an exception so the Catch below shows it and reopens
            ' the dialog, rather than loading a blank report.
            If datRep.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            If datRep.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'added for export to excel purposes
            Call LoadReportToExport(datRep)

            ' The export copy was already built and run from the same dataset just above; this
            ' fills the on-screen report with identical data and parameters.
            aReport.DsCustSalesTargets1.Merge(datRep)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReport.BudgetStart.Value = OptionsForm.dtpStartBudget.Value
            aReport.BudgetFinish.Value = OptionsForm.dtpFinishBudget.Value
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.ReportFooter.Value = PL_ReportFooter

            ' Exit Sub skips the Catch, but the Finally block still runs and closes the
            ' connection.
            Viewer1.LoadDocument(aReport)

            Exit Sub
        Catch ex As Exception
            ' After the error is shown, the dialog reopens. Cancelling it closes the form only if
            ' the viewer has no pages.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' The ConnectionState value is treated as a Boolean, so any state other than
                ' Closed (zero) counts as true.
                If cn.State Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "Export Report"

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The PDF and Word handlers export the viewer's rendered document. The third argument is
        ' True for the email menu items and False for the export items.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Excel output uses aReportExport, the separately run copy with no wrapping and hidden
        ' sections, rather than the viewer's document.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub


    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Replaced by LoadReportToExport on every successful refresh, and read by both Excel handlers.
    ''' </summary>
    Public aReportExport As arCustSalesTargets
    ''' <summary>
    ''' Builds a second report with the same data and parameters and sets every TextBox and Label in
    ''' every section to NoWrap. Controls are matched by exact type name, so other control types are
    ''' left as they are.
    ''' </summary>
    Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arCustSalesTargets
        aReportExport.DsCustSalesTargets1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
        aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
        aReportExport.BudgetStart.Value = OptionsForm.dtpStartBudget.Value
        aReportExport.BudgetFinish.Value = OptionsForm.dtpFinishBudget.Value
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.ReportFooter.Value = PL_ReportFooter

        Dim textbox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label

        For i = 0 To aReportExport.Sections.Count - 1
            For j = 0 To aReportExport.Sections(i).Controls.Count - 1
                If aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap
                End If

                If aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.NoWrap
                End If
            Next
        Next
        ' The handler is attached before Run so it fires for every page, including the first one.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Runs once per page of the export report. On page 1 the count becomes 1, so Section2 stays
    ''' visible with only ReportInfo1 hidden. From page 2 on, Section2 is hidden entirely. Section5
    ''' is hidden on every page.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arCustSalesTargets).Sections("Section2").Visible = False
        End If
        TryCast(sender, arCustSalesTargets).Sections("Section5").Visible = False
        TryCast(sender, arCustSalesTargets).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

#End Region




End Class
End Namespace
