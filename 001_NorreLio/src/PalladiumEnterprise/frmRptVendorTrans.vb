' Shows a vendor transactions report in a viewer window, driven by a setup dialog that picks the
' vendors, date range and foreign-amount option. On load the dialog opens through btnRedo. When
' the user confirms, RefreshForm runs the SPRptVendorTransactions stored procedure over the shared
' connection cn and fills a dataset. It then builds a separate no-wrap copy of the report, used by
' the Excel exports, and loads a sorted on-screen copy into Viewer1. PDF and Word exports take the
' viewer document, and clicking a report hyperlink opens the matching payment, journal or purchase
' invoice form.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Export.Html
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Document

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptVendorTrans

    'Form Level
    Private OptionsForm As frmRptVendorTransSetup
    Private cReport As crVendorTran
    ''' <summary>
    ''' On-screen report, rebuilt on every RefreshForm; the hyperlink handler does nothing while it
    ''' is still Nothing.
    ''' </summary>
    Private aReport As arVendorTran


    ''' <summary>
    ''' Second report instance, run with no-wrap text and header hiding; the Excel export handlers
    ''' read its Document instead of the viewer's.
    ''' </summary>
    Public aReportExport As arVendorTran
    ''' <summary>
    ''' Counts PageStart events during the export run so RemovePageHeader can tell the first page
    ''' from later ones.
    ''' </summary>
    Private reportPageCount As Integer = 0

#Region "Form and Report Properties"
    ''' <summary>
    ''' Cleanup errors are swallowed so a failure here never stops the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' The existing OptionsForm is reused so earlier choices stay filled in. On cancel the window
    ''' closes only if no options were ever confirmed or the viewer holds no pages; otherwise the
    ''' current report is kept. On OK the options are stored and the report is rebuilt.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Options As frmRptVendorTransSetup
        If OptionsForm Is Nothing Then
            Options = New frmRptVendorTransSetup
        Else
            Options = Me.OptionsForm
        End If
        If Not Options.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Me.OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            OptionsForm = Options
            Me.RefreshForm()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opening the setup dialog straight away means the report is built only after the user
    ''' confirms options.
    ''' </summary>
    Private Sub frmRptVendorTrans_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = PL_NameVendors & " Transactions"

        Me.btnRedo.PerformClick()

    End Sub

    ''' <summary>
    ''' With no confirmed options this opens the dialog instead, which calls back here on OK. On any
    ''' error the dialog reopens, so the user can retry or cancel out.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' ConnectionState.Open is 1, so the connection is opened unless it is already open.
            If cn.State <> 1 Then
                cn.Open()
            End If


            aReport = New arVendorTran

            Dim dsCustomerTran As New dsCustTran
            Dim myCustomerList As New List(Of String)
            Dim li As ListViewItem


            ' With the "all" option every listed vendor name is sent, otherwise only the selected
            ' ones; @SQAllVendors also passes the option itself.
            If OptionsForm.optAll.Checked Then
                For Each li In OptionsForm.lvwNames.Items
                    myCustomerList.Add(li.Text)
                Next
            Else
                For Each li In OptionsForm.lvwNames.SelectedItems
                    myCustomerList.Add(li.Text)
                Next
            End If

            Dim cmd As New SqlCommand
            cmd.Connection = cn
            cmd.CommandText = "SPRptVendorTransactions"
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandTimeout = PL_ReportTimeout

            ' Names are joined with commas, e.g. Alpha and Beta become "Alpha,Beta"; an empty
            ' selection sends an empty string.
            cmd.Parameters.AddWithValue("@SQVendors", String.Join(",", myCustomerList.ToArray))
            cmd.Parameters.AddWithValue("@SQDateFrom", OptionsForm.dtpFrom.Value)
            cmd.Parameters.AddWithValue("@SQDateTo", OptionsForm.dtpTo.Value)
            ' The transaction type is fixed to Both; the dialog does not offer a choice.
            cmd.Parameters.AddWithValue("@SQTransType", mEnums.PL_VendTransType.Both)
            cmd.Parameters.AddWithValue("@SQForeignAmounts", OptionsForm.chkShowForeign.Checked)
            cmd.Parameters.AddWithValue("@SQMultiCurrencyEnabled", mSystemVariables.PL_MulticurrencyEnabled)
            cmd.Parameters.AddWithValue("@SQAllVendors", OptionsForm.optAll.Checked)

            Dim da As New SqlDataAdapter(cmd)

            da.Fill(dsCustomerTran, "CustomerTransactions")

            ' A result of exactly one row is treated as blank; the exception is caught below,
            ' shown, and the dialog reopens.
            If dsCustomerTran.Tables(0).Rows.Count = 1 Then
                Throw (New NoDataFoundException("The report requested was blank and therefore cancelled."))
            End If

            ' The export copy is built before sorting, so its rows keep the order the procedure
            ' returned.
            LoadReportToExport(dsCustomerTran)

            ' Rows are ordered by vendor name before being merged into the on-screen report's own
            ' dataset.
            SortTable(dsCustomerTran.Tables(0), "Customername")

            aReport.DsCustTran1.Merge(dsCustomerTran)
            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.ReportFooter.Value = PL_ReportFooter
            aReport.StartDate.Value = OptionsForm.dtpFrom.Value
            aReport.FinishDate.Value = OptionsForm.dtpTo.Value

            Me.Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' ConnectionState.Closed is 0; the connection is closed after every attempt,
                ' successful or not.
                If cn.State <> 0 Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Sorts in place by copying the table, clearing the original (columns stay) and re-importing
    ''' the copy's rows through Select with an empty filter, which takes every row, and an ascending
    ''' sort. Rows named B then A come back as A then B. Nothing is returned; the caller uses the
    ''' changed table.
    ''' </summary>
    Public Function SortTable(ByRef mytable As DataTable, ByVal column As String)

        Dim tempTable = New DataTable()

        tempTable = mytable.Copy()
        mytable.Clear()

        Dim drow As DataRow
        For Each drow In tempTable.Select("", column + " asc")
            mytable.ImportRow(drow)
        Next

        tempTable.Clear()
    End Function

#Region "Export and Email Options"
    ''' <summary>
    ''' Email and export handlers differ only in the third argument, True for email and False for a
    ''' plain export; the title is "company - window title".
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel goes through the no-wrap export copy so each value stays on one line.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

    ''' <summary>
    ''' Link text is "type;number". Numbers starting with PY are vendor payments. Type 5 opens a
    ''' journal entry, and any other type is opened as a purchase invoice.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim hyperlinks() As String = e.HyperLink.Split(";"c)
        Dim docType, docNumber As String

        docType = hyperlinks(0)
        docNumber = hyperlinks(1)

        If Not IsNothing(aReport) Then
            Try

                If docNumber.Substring(0, 2) = "PY" Then
                    Try
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If
                        Dim count As Long

                        ' Counting first means a payment source with no matching row gives the
                        ' reversed-payment message instead of reading a missing ID.
                        Dim cmd As New SqlCommand("SELECT Count(lngVendPayID) FROM tblVendPay WHERE strSource = @SQstrSource", cn)
                        cmd.Parameters.AddWithValue("@SQstrSource", docNumber)
                        count = cmd.ExecuteScalar
                        If count > 0 Then
                            Dim cmd2 As New SqlCommand("SELECT lngVendPayID FROM tblVendPay WHERE strSource = @SQstrSource", cn)
                            cmd2.Parameters.AddWithValue("@SQstrSource", docNumber)
                            Dim lngVendPayID As Long = cmd2.ExecuteScalar
                            Dim newForm As New frmPayments
                            newForm.Show()
                            newForm.LoadPY(lngVendPayID, "")
                        Else
                            MessageBox.Show("No Drill-Down is Available on this Document as the Payment has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                    Finally
                        Try
                            If cn.State = ConnectionState.Open Then
                                cn.Close()
                            End If
                        Catch
                        End Try
                    End Try
                Else
                    ' docType is a string; VB converts it for the comparison with 5.
                    If docType = 5 Then
                        Dim newForm As New frmJournalEntry
                        newForm.Show(Me)
                        newForm.LoadDocument(docNumber)
                    Else
                        Dim newForm As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                        newForm.Show(Me)
                        newForm.LoadPI(docNumber)
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub

    ' Load report data for export to excel
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' The counter is reset so header hiding restarts at page one for each export run.
        reportPageCount = 0
        aReportExport = New arVendorTran
        aReportExport.DsCustTran1.Merge(dataSet)

        aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.ReportFooter.Value = PL_ReportFooter
        aReportExport.StartDate.Value = OptionsForm.dtpFrom.Value
        aReportExport.FinishDate.Value = OptionsForm.dtpTo.Value

        Dim txt As New TextBox
        Dim txt2 As New Label

        ' Every TextBox and Label in every section is switched to NoWrap, matched by short type
        ' name.
        For sect As Integer = 0 To aReportExport.Sections.Count - 1
            For ctl As Integer = 0 To aReportExport.Sections(sect).Controls.Count - 1
                If aReportExport.Sections(sect).Controls(ctl).GetType().Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(sect).Controls(ctl), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap
                End If
                If aReportExport.Sections(sect).Controls(ctl).GetType().Name = "Label" Then
                    DirectCast(aReportExport.Sections(sect).Controls(ctl), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.NoWrap
                End If
            Next
        Next
        ' The handler is attached before Run so PageStart fires for each page as the document is
        ' generated.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ' Remove page header from pages > 1 for PDF/Excel/Word Export
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        ' Section2 stays on page one only, while Section5 and the ReportInfo1 control in Section2
        ' are hidden on every page.
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arVendorTran).Sections("Section2").Visible = False
        End If
        TryCast(sender, arVendorTran).Sections("Section5").Visible = False
        TryCast(sender, arVendorTran).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
