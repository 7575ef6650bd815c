' Builds a report of uncleared delivery-advice lines dated on or before an as-at date, either by
' customer or by part number as chosen in a setup dialog, and shows it in Viewer1. Loading the
' form calls RefreshForm, which opens the dialog through btnRedo while no options are stored;
' btnRedo keeps the accepted dialog in OptionsForm and calls RefreshForm back. RefreshForm reads
' rows through the connection cn into a typed dataset, and that one dataset feeds both the viewer
' report and a second copy built by LoadReportToExport. The Excel handlers export that copy, while
' the PDF and Word handlers export the viewer's document.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustomerAccrual

    ''' <summary>
    ''' Stays Nothing until the dialog is first accepted. Its option buttons decide which branch
    ''' runs in RefreshForm, the Excel handlers, LoadReportToExport and RemovePageHeader, so these
    ''' all follow the same choice.
    ''' </summary>
    Dim OptionsForm As frmRptCustomerAccrualSetup
    ''' <summary>
    ''' Only one of the two report fields is given a new instance per refresh, the one matching the
    ''' chosen option; the other keeps whatever it held before.
    ''' </summary>
    Dim aReport As arCustomerAccrualByCustomer
    Dim aReport2 As arCustomerAccrualByItem

    ''' <summary>
    ''' Drops the report references and forces a collection on close; any exception from this is
    ''' swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frmRptCustomerAccrual_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Reset the report
            If Not aReport Is Nothing Then aReport = Nothing
            If Not aReport2 Is Nothing Then aReport2 = Nothing
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            'Do Nothing
        End Try
    End Sub
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Reopens the setup dialog. OK stores it and rebuilds the report. Cancel puts back the earlier
    ''' report type, and closes this form if no report can be shown.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click

        Dim myForm As frmRptCustomerAccrualSetup
        ' Reusing the stored dialog keeps the previous selections, date and list choices when the
        ' user changes the report.
        If OptionsForm Is Nothing Then myForm = New frmRptCustomerAccrualSetup Else myForm = OptionsForm
        Dim wasByCustomer As Boolean = myForm.optByCustomer.Checked
        Dim wasByItem As Boolean = myForm.optByItem.Checked

        If myForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' The report type chosen before the dialog is put back, so it still matches the built reports.
            If wasByCustomer Then myForm.optByCustomer.Checked = True
            If wasByItem Then myForm.optByItem.Checked = True
            ' Closes on cancel when no options were ever accepted, as on first open, or when the
            ' viewer has no pages, as after a failed refresh reopened the dialog. Or evaluates
            ' both sides, so Viewer1.Document is read even on first open.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close() : Exit Sub
        Else
            Try
                'Reset the report
                If Not aReport Is Nothing Then aReport = Nothing
                If Not aReport2 Is Nothing Then aReport2 = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                'Do Nothing
            End Try
            ' Options are stored only on OK, so RefreshForm never reads a dialog the user
            ' cancelled.
            OptionsForm = myForm
            RefreshForm()
        End If

    End Sub
    ''' <summary>
    ''' With no stored options this goes through btnRedo, which either calls back here after OK or
    ''' closes the form. Otherwise it opens cn if needed, runs the branch for the chosen option and
    ''' closes cn in Finally. Any failure, including an empty result, shows the error and reopens
    ''' the dialog.
    ''' </summary>
    Private Sub RefreshForm()

        'Check the options form
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        Try
            ' Opens only when not already open, so a connection left open elsewhere is reused.
            If Not cn.State = ConnectionState.Open Then cn.Open()

            If OptionsForm.optByCustomer.Checked Then
                'Instantiate the report, dataset and command
                aReport = New arCustomerAccrualByCustomer
                Dim myDs As New dsCustomerAccrual
                Dim myCmd As New SqlClient.SqlCommand
                myCmd.CommandTimeout = PL_ReportTimeout
                myCmd.Connection = cn
                ' The computed decLineTotExc scales the line total to the quantity still on the
                ' advice. A total of 100.00 with 8 units remaining in stock and 3 remaining on the
                ' advice gives ROUND(100 / 8 * 3, 2) = 37.50. A zero total or zero stock remaining
                ' gives 0 and avoids dividing by zero. The text ends with WHERE, so every later
                ' piece must begin with a condition.
                Dim strCmd As String

                'Initialise the SQL Command
                strCmd = "SELECT tblOrderDocDA.strCustName, tblCustomers.strCustDesc, tblOrderDocDA.dteJournalDate, tblOrderDocDA.strOrdDADocID, " & _
                         "tblOrderDocDA.strOrdDocID, tblOrderDocDA.strReference, tblOrderDocDADT.strPartNumber, tblOrderDocDADT.strPartDesc, " & _
                         "tblOrderDocDADT.strLocation, tblOrderDocDADT.decStockDAQtyRemain, tblOrderDocDADT.strStockUnit, " & _
                         "CASE WHEN tblOrderDocDADT.decLineTotExc = 0 OR tblOrderDocDADT.decStockQtyRemain = 0 THEN 0 ELSE ROUND((tblOrderDocDADT.decLineTotExc / tblOrderDocDADT.decStockQtyRemain) * tblOrderDocDADT.decStockDAQtyRemain, 2) END AS decLineTotExc, " & _
                         "tblOrderDocDADT.decPriceEaExc " & _
                         "FROM tblOrderDocDA INNER JOIN tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName " & _
                         "INNER JOIN tblOrderDocDADT ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDA.strOrdDADocID WHERE"

                'If it's not looking for 'All' then add in an IN statement
                If OptionsForm.optAll.Checked = False Then

                    'Create a WHERE statement
                    strCmd = strCmd & " ("
                    ' Each selected customer gets its own parameter named from its ListView index.
                    ' Items at indexes 2 and 5 give @SQCustName2 and @SQCustName5, so names never
                    ' repeat within one command.
                    For Each lvItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        strCmd = strCmd & " tblOrderDocDA.strCustName = @SQCustName" & lvItem.Index & " OR "
                        myCmd.Parameters.AddWithValue("@SQCustName" & lvItem.Index, lvItem.Text)
                    Next
                    ' Removes the trailing " OR " (four characters) left by the last term before
                    ' the bracket is closed.
                    strCmd = Mid(strCmd, 1, Len(strCmd) - 4)
                    strCmd = strCmd & ") AND"
                End If

                'Add the final WHERE statements and ending
                strCmd = strCmd & " (tblOrderDocDA.bitCleared = 0) AND (tblOrderDocDA.dteJournalDate <= @SQEnd) ORDER BY tblOrderDocDA.strCustName, tblOrderDocDA.dteJournalDate"

                'Load the SQL command
                myCmd.CommandText = strCmd
                ' The as-at date is an inclusive upper bound only; no start date limits how old a
                ' line may be.
                myCmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpAsAt.Value)

                'Execute the command and fill the data set
                Using dReader As SqlClient.SqlDataReader = myCmd.ExecuteReader
                    Do While dReader.Read()
                        ' Columns are filled by position. Name and description are joined with a
                        ' space, and the journal date becomes a short date string in the current
                        ' culture. Column 10 takes the scaled total and column 11 the unit price.
                        Dim myRow As DataRow = myDs.tblCustomerAccrual.NewRow
                        myRow(0) = CStr(dReader(0)) & " " & CStr(dReader(1))
                        myRow(1) = CDate(dReader(2)).ToShortDateString
                        myRow(2) = CStr(dReader(3))
                        myRow(3) = CStr(dReader(4))
                        myRow(4) = CStr(dReader(5))
                        myRow(5) = CStr(dReader(6))
                        myRow(6) = CStr(dReader(7))
                        myRow(7) = CStr(dReader(8))
                        myRow(8) = CDec(dReader(9))
                        myRow(9) = CStr(dReader(10))
                        myRow(10) = CDec(dReader(11))
                        myRow(11) = CDec(dReader(12))
                        myDs.tblCustomerAccrual.Rows.Add(myRow)
                    Loop
                    dReader.Close()
                End Using

                'Check that we got something
                If myDs.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' Builds the export copy from the same dataset before the viewer report is filled,
                ' so both show the same rows and header values.
                LoadReportToExport(myDs)

                'Load the report
                aReport.DsCustomerAccrual1.Merge(myDs)

                'Set the report header parameters
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                ' The report header shows the same as-at date that bounded the query.
                aReport.FinishDate.Value = OptionsForm.dtpAsAt.Value
                aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                'Load the report into the viewer    
                Viewer1.LoadDocument(aReport)

            ElseIf OptionsForm.optByItem.Checked Then

                'Instantiate the report, dataset and command
                aReport2 = New arCustomerAccrualByItem
                ' Same query and row mapping as the customer branch. Only the filter (on part
                ' number) and the ordering (part number, then journal date) differ, so a change to
                ' one branch usually needs the same change here.
                Dim myDs As New dsCustomerAccrual
                Dim myCmd As New SqlClient.SqlCommand
                myCmd.CommandTimeout = PL_ReportTimeout
                myCmd.Connection = cn
                Dim strCmd As String

                'Initialise the SQL Command
                strCmd = "SELECT tblOrderDocDA.strCustName, tblCustomers.strCustDesc, tblOrderDocDA.dteJournalDate, tblOrderDocDA.strOrdDADocID, " & _
                         "tblOrderDocDA.strOrdDocID, tblOrderDocDA.strReference, tblOrderDocDADT.strPartNumber, tblOrderDocDADT.strPartDesc, " & _
                         "tblOrderDocDADT.strLocation, tblOrderDocDADT.decStockDAQtyRemain, tblOrderDocDADT.strStockUnit, " & _
                         "CASE WHEN tblOrderDocDADT.decLineTotExc = 0 OR tblOrderDocDADT.decStockQtyRemain = 0 THEN 0 ELSE ROUND((tblOrderDocDADT.decLineTotExc / tblOrderDocDADT.decStockQtyRemain) * tblOrderDocDADT.decStockDAQtyRemain, 2) END AS decLineTotExc, " & _
                         "tblOrderDocDADT.decPriceEaExc " & _
                         "FROM tblOrderDocDA INNER JOIN tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName " & _
                         "INNER JOIN tblOrderDocDADT ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDA.strOrdDADocID WHERE"


                'If it's not looking for 'All' then add in an IN statement
                If OptionsForm.optAll.Checked = False Then

                    'Create a WHERE statement
                    strCmd = strCmd & " ("
                    ' Part-number parameters are named from the ListView index in the same way as
                    ' the customer ones.
                    For Each lvItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        strCmd = strCmd & " tblOrderDocDADT.strPartNumber = @SQPartNumber" & lvItem.Index & " OR "
                        myCmd.Parameters.AddWithValue("@SQPartNumber" & lvItem.Index, lvItem.Text)
                    Next
                    ' Trims the final " OR " before closing the bracketed part-number list.
                    strCmd = Mid(strCmd, 1, Len(strCmd) - 4)
                    strCmd = strCmd & ") AND"
                End If

                'Add the final WHERE statements and ending
                strCmd = strCmd & " (tblOrderDocDA.bitCleared = 0) AND (tblOrderDocDA.dteJournalDate <= @SQEnd) ORDER BY tblOrderDocDADT.strPartNumber, tblOrderDocDA.dteJournalDate"

                'Load the SQL command
                myCmd.CommandText = strCmd
                myCmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpAsAt.Value)

                'Execute the command and fill the data set
                Using dReader As SqlClient.SqlDataReader = myCmd.ExecuteReader
                    Do While dReader.Read()
                        Dim myRow As DataRow = myDs.tblCustomerAccrual.NewRow
                        myRow(0) = CStr(dReader(0)) & " " & CStr(dReader(1))
                        myRow(1) = CDate(dReader(2)).ToShortDateString
                        myRow(2) = CStr(dReader(3))
                        myRow(3) = CStr(dReader(4))
                        myRow(4) = CStr(dReader(5))
                        myRow(5) = CStr(dReader(6))
                        myRow(6) = CStr(dReader(7))
                        myRow(7) = CStr(dReader(8))
                        myRow(8) = CDec(dReader(9))
                        myRow(9) = CStr(dReader(10))
                        myRow(10) = CDec(dReader(11))
                        myRow(11) = CDec(dReader(12))
                        myDs.tblCustomerAccrual.Rows.Add(myRow)
                    Loop
                    dReader.Close()
                End Using

                'Check that we got something
                If myDs.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                LoadReportToExport(myDs)

                'Load the report
                aReport2.DsCustomerAccrual1.Merge(myDs)

                'Set the report header parameters
                aReport2.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport2.FinishDate.Value = OptionsForm.dtpAsAt.Value
                aReport2.DecimalPlaces.Value = PL_CurrencyDecimal
                aReport2.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                'Load the report into the viewer 
                Viewer1.LoadDocument(aReport2)

            End If

        Catch ex As Exception
            ' The error is shown without ending the application, and the dialog is reopened so the
            ' options can be changed. Cancelling there with an empty viewer closes the form. Exit
            ' Sub still runs the Finally block below.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Any error while closing the connection is ignored, so it cannot hide the error
                ' already reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try


    End Sub
    ''' <summary>
    ''' OptionsForm is always Nothing here, so this first refresh opens the setup dialog before any
    ''' query runs.
    ''' </summary>
    Private Sub frmRptCustomerAccrual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = PL_NameCustomer & " Accrual"
        RefreshForm()
    End Sub
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'Center the form
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' The link text of the clicked report item is used as the order number, and the delivery
    ''' advice form is loaded with it after it is shown.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim strOrderNumber As String = e.HyperLink
        Dim frm As New frmSalesDeliveryAdvice
        frm.Show()
        frm.LoadDeliveryAdvice(strOrderNumber)
    End Sub

    ''' <summary>
    ''' The email and export handlers for PDF and Word pass the same arguments, except the third,
    ''' which is True for email and False for export. Both use the viewer's document, which still
    ''' has its full headers and footers.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Dim reportTitle As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        ' Excel uses the export copy, with its word-wrapped fields and trimmed headers, rather
        ' than the viewer document. The copy is picked by the current option, which matches the
        ' one used in the last successful refresh.
        If OptionsForm.optByCustomer.Checked Then
            clExportReports.arSectionExportToExcel(reportTitle, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        ElseIf OptionsForm.optByItem.Checked Then
            clExportReports.arSectionExportToExcel(reportTitle, aReport2Export.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim reportTitle As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        ' Same choice of export copy as the email handler, with False in place of True for the
        ' third argument.
        If OptionsForm.optByCustomer.Checked Then
            clExportReports.arSectionExportToExcel(reportTitle, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        ElseIf OptionsForm.optByItem.Checked Then
            clExportReports.arSectionExportToExcel(reportTitle, aReport2Export.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Counts the pages started in the current export run. RemovePageHeader uses it to tell the
    ''' first page from later ones, and it is reset at the start of each LoadReportToExport call.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Dim aReportExport As arCustomerAccrualByCustomer
    Dim aReport2Export As arCustomerAccrualByItem
    ''' <summary>
    ''' Makes a second instance of the chosen report, merges the given data into it and copies the
    ''' viewer report's header values. It then sets every TextBox and Label in every section to word
    ''' wrap, hooks RemovePageHeader to each page start, and runs the report. This finished copy is
    ''' what the Excel handlers export.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0
        If OptionsForm.optByCustomer.Checked Then
            aReportExport = New arCustomerAccrualByCustomer
            ' Use same data as report in Viewer1
            aReportExport.DsCustomerAccrual1.Merge(dataSet)

            ' Set header parameters to same as the report in Viewer1
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.FinishDate.Value = OptionsForm.dtpAsAt.Value
            aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim rTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim rLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            For i = 0 To aReportExport.Sections.Count - 1
                For j = 0 To aReportExport.Sections(i).Controls.Count - 1
                    ' Controls are matched by simple type name, so only controls whose class is
                    ' named exactly TextBox or Label are changed.
                    If aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                        DirectCast(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                    If aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                        DirectCast(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next
            Next

            ' Attached before Run so the handler fires for every page of this run, including the
            ' first.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()

        ElseIf OptionsForm.optByItem.Checked Then
            aReport2Export = New arCustomerAccrualByItem
            ' Use same data as report in Viewer1
            aReport2Export.DsCustomerAccrual1.Merge(dataSet)

            ' Set header parameters to same as the report in Viewer1
            aReport2Export.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport2Export.FinishDate.Value = OptionsForm.dtpAsAt.Value
            aReport2Export.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport2Export.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim rTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim rLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

            ' Same word-wrap pass as the customer branch, applied to the by-item copy.
            For i = 0 To aReport2Export.Sections.Count - 1
                For j = 0 To aReport2Export.Sections(i).Controls.Count - 1
                    If aReport2Export.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                        DirectCast(aReport2Export.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                    If aReport2Export.Sections(i).Controls(j).GetType.Name = "Label" Then
                        DirectCast(aReport2Export.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    End If
                Next
            Next

            ' The by-item copy hooks the same handler, which checks the option again to cast the
            ' sender correctly.
            AddHandler aReport2Export.PageStart, AddressOf RemovePageHeader
            aReport2Export.Run()

        End If
    End Sub

    ''' <summary>
    ''' Runs at the start of each export page. From the second page on, the whole page header
    ''' section is hidden, so a three-page export shows the header only on page 1. On every page,
    ''' ReportInfo2 and Text16 in the footer and ReportInfo1 in the header are hidden. The sender is
    ''' cast to the report type that matches the current option.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1

        If OptionsForm.optByCustomer.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arCustomerAccrualByCustomer).Sections("PageHeader1").Visible = False
            End If
            TryCast(sender, arCustomerAccrualByCustomer).Sections("PageFooter1").Controls("ReportInfo2").Visible = False
            TryCast(sender, arCustomerAccrualByCustomer).Sections("PageFooter1").Controls("Text16").Visible = False
            TryCast(sender, arCustomerAccrualByCustomer).Sections("PageHeader1").Controls("ReportInfo1").Visible = False
        ElseIf OptionsForm.optByItem.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arCustomerAccrualByItem).Sections("PageHeader1").Visible = False
            End If
            TryCast(sender, arCustomerAccrualByItem).Sections("PageFooter1").Controls("ReportInfo2").Visible = False
            TryCast(sender, arCustomerAccrualByItem).Sections("PageFooter1").Controls("Text16").Visible = False
            TryCast(sender, arCustomerAccrualByItem).Sections("PageHeader1").Controls("ReportInfo1").Visible = False
        End If
    End Sub

End Class
End Namespace
