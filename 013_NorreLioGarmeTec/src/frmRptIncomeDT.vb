' Builds a month-by-month income and expense report across every company checked in the main
' window's company list, then shows it in an ActiveReports viewer with email and export menu
' items. An options dialog supplies the as-at date and chooses between the live tables and the LY
' tables. RefreshForm does not query without those options, and it reopens the dialog when no
' options exist or loading fails. For each company, RefreshForm switches the shared connection to
' that company's database, reads account totals per month into the tblIncome table of a dsIncomeDT
' dataset, and adds zero-amount marker rows. The loaded page report then takes that table through
' its LocateDataSource event.
Imports System.IO
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Expressions.ExpressionObjectModel

Public Class frmRptIncomeDT

    ''' <summary>
    ''' Set only after the user presses OK, so it stays Nothing until the first confirmation; later
    ''' reopenings show this same dialog with its earlier choices.
    ''' </summary>
    Private OptionsForm As frmRptGLIncomeDTSet
    Private myDataSet As dsIncomeDT
    ''' <summary>
    ''' Declared WithEvents so aReport_LocateDataSource can hand the report its data; it is replaced
    ''' on every successful refresh and passed to the email and export handlers.
    ''' </summary>
    Private WithEvents aReport As PageDocument
    ''' <summary>
    ''' Receives the list text of each checked company, appended on every refresh.
    ''' </summary>
    Private Companies As New List(Of String)

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click

        Dim frmOptions As frmRptGLIncomeDTSet

        ' A new dialog is created only while no confirmed options exist; otherwise the saved one
        ' is reused so its settings carry over.
        If OptionsForm Is Nothing Then

            frmOptions = New frmRptGLIncomeDTSet

        Else

            frmOptions = OptionsForm

        End If

        ' Assigning OptionsForm only on OK means cancelling the very first dialog leaves it
        ' Nothing.
        If frmOptions.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            OptionsForm = frmOptions
            Call RefreshForm()
        Else
            ' Cancel closes the window when no options were ever confirmed or the viewer holds no
            ' pages; if a report is already shown, it stays.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        End If

    End Sub

    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' On first load OptionsForm is Nothing, so RefreshForm opens the options dialog instead of
        ' querying.
        Call RefreshForm()

    End Sub

    Friend Sub RefreshForm()

        ' Without options there is nothing to query: the Redo click shows the dialog and, on OK,
        ' re-enters this method with OptionsForm set, so this outer call just returns.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' The shared connection is opened here and closed again in the Finally block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A fresh dataset on each refresh keeps rows from earlier runs out of the new report.
            myDataSet = New dsIncomeDT

            For Each item As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                Companies.Add(CType(item, System.Windows.Forms.ListViewItem).Text)
                ' Each company's data sits in its own database named paldb plus the item's text;
                ' switching the one connection per pass makes every query below read only that
                ' company.
                Call cn.ChangeDatabase("paldb" & CType(item, System.Windows.Forms.ListViewItem).Text)
                ' Stamped into column 0 of every row built from this database.
                Dim companyName As String = CStr(New SqlCommand("SELECT strName FROM tblCompany", cn).ExecuteScalar())
                ' These hold the first label (GL number and description) seen in each section: lyy
                ' for type 4, pyy for type 5, cyi for class 35, cye for class 42, cya for class
                ' 43. They are reset per company and reused by the marker rows.
                Dim lyy As String = ""
                Dim pyy As String = ""
                Dim cyi As String = ""
                Dim cye As String = ""
                Dim cya As String = ""
                Dim cmdIncome As New SqlCommand
                Dim cmdIncomeMonthly As New SqlCommand
                cmdIncome.Connection = cn
                cmdIncomeMonthly.Connection = cn

                Dim strSQLIncomeY As String = ""
                Dim strSQLIncomeYM As String = ""

                ' Both options build the same queries, over either the live tables or the LY
                ' tables. Each query keeps journals dated up to the as-at date, account type 4 or
                ' above and group code below 3, and drops groups whose sum is zero. If neither
                ' option is checked, both strings stay empty.
                If OptionsForm.ucRptIncomeDTSet.optCurrentYear.IsChecked = True Then
                    strSQLIncomeY = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, " _
                    & "DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, " _
                    & "SUM(tblJournalEnt.decAmount), tblAccounts.intAccClass " _
                    & "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " _
                    & "INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " _
                    & "WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) " _
                    & "AND (tblAccounts.intGroupCode < 3) " _
                    & "GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), " _
                    & "DATEPART(m,tblJournal.dteJournalDate), tblAccounts.intAccClass " _
                    & "HAVING SUM(tblJournalEnt.decAmount) <> 0 " _
                    & "ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"
                    ' Totals per account type and calendar month; the loop below reads only the
                    ' year and month columns.
                    strSQLIncomeYM = "SELECT MIN(tblAccounts.intGLNumber), tblAccounts.intAccType, " _
                    & "DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, " _
                    & "SUM(tblJournalEnt.decAmount) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " _
                    & "INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " _
                    & "WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) " _
                    & "AND (tblAccounts.intGroupCode < 3) " _
                    & "GROUP BY tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) " _
                    & "HAVING SUM(tblJournalEnt.decAmount) <> 0 ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate), " _
                    & "tblAccounts.intAccType"

                ElseIf OptionsForm.ucRptIncomeDTSet.optPreviousYear.IsChecked = True Then
                    strSQLIncomeY = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, " _
                    & "DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, " _
                    & "SUM(tblJournalEntLY.decAmount), tblAccountsLY.intAccClass " _
                    & "FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " _
                    & "INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " _
                    & "WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) " _
                    & "AND (tblAccountsLY.intGroupCode < 3) " _
                    & "GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), " _
                    & "DATEPART(m,tblJournalLY.dteJournalDate), tblAccountsLY.intAccClass " _
                    & "HAVING SUM(tblJournalEntLY.decAmount) <> 0 " _
                    & "ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                    strSQLIncomeYM = "SELECT MIN(tblAccountsLY.intGLNumber), tblAccountsLY.intAccType, " _
                    & "DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, " _
                    & "SUM(tblJournalEntLY.decAmount) FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " _
                    & "INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " _
                    & "WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) " _
                    & "AND (tblAccountsLY.intGroupCode < 3) " _
                    & "GROUP BY tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) " _
                    & "HAVING SUM(tblJournalEntLY.decAmount) <> 0 ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate), " _
                    & "tblAccountsLY.intAccType"
                End If

                cmdIncome.CommandText = strSQLIncomeY
                ' The commands are created anew for each company, so the parameter is added once
                ' per command.
                cmdIncome.Parameters.AddWithValue("@SQAsAt", OptionsForm.ucRptIncomeDTSet.dtpAsAt.EditValue)
                Using drIncome As SqlDataReader = cmdIncome.ExecuteReader
                    While drIncome.Read()
                        ' Columns by position: 0 company name, 1 account type, 2 label, 3 first
                        ' day of the month, 4 summed amount, 5 section code.
                        Dim drRow As DataRow = myDataSet.tblIncome.Rows.Add()
                        drRow.Item(0) = companyName
                        drRow.Item(1) = CInt(drIncome.Item(2))
                        drRow.Item(2) = CStr(drIncome.Item(0)) & " " & CStr(drIncome.Item(1))
                        ' The day is fixed at 1, so every journal in a given year and month shares
                        ' one date.
                        drRow.Item(3) = New Date(CInt(drIncome.Item(3)), CInt(drIncome.Item(4)), 1)
                        drRow.Item(4) = CType(drIncome.Item(5), Decimal)
                        ' Account class is tested before account type: class 35 gives section 1,
                        ' 42 gives 3 and 43 gives 4; other classes give 0 for type 4 and 2 for
                        ' type 5. A row of another class with a type above 5 gets no section code.
                        ' Rows arrive ordered by GL number, so each empty-string test keeps the
                        ' lowest-numbered account's label.
                        Select Case CInt(drIncome.Item(6))
                            Case 35      'Income
                                If cyi = "" Then cyi = CStr(drIncome.Item(0)) & " " & CStr(drIncome.Item(1))
                                drRow.Item(5) = 1
                            Case 42      'Direct Expenses
                                If cye = "" Then cye = CStr(drIncome.Item(0)) & " " & CStr(drIncome.Item(1))
                                drRow.Item(5) = 3
                            Case 43
                                If cya = "" Then cya = CStr(drIncome.Item(0)) & " " & CStr(drIncome.Item(1))
                                drRow.Item(5) = 4
                            Case Else
                                If CInt(drIncome.Item(2)) = 4 Then
                                    If lyy = "" Then lyy = CStr(drIncome.Item(0)) & " " & CStr(drIncome.Item(1))
                                    drRow.Item(5) = 0
                                ElseIf CInt(drIncome.Item(2)) = 5 Then
                                    If pyy = "" Then pyy = CStr(drIncome.Item(0)) & " " & CStr(drIncome.Item(1))
                                    drRow.Item(5) = 2
                                End If
                        End Select

                    End While
                    drIncome.Close()

                End Using

                cmdIncomeMonthly.CommandText = strSQLIncomeYM
                cmdIncomeMonthly.Parameters.AddWithValue("@SQAsAt", OptionsForm.ucRptIncomeDTSet.dtpAsAt.EditValue)
                ' Each returned type/month group adds five zero-amount rows, one per section code
                ' 0 to 4, carrying that month's date and the section's first label. Groups are per
                ' account type, so a month with nonzero totals in both types 4 and 5 gets ten
                ' markers. A section with no accounts gets an empty label.
                Using drIncomeM As SqlDataReader = cmdIncomeMonthly.ExecuteReader
                    While drIncomeM.Read()
                        'Mark the end of sales
                        Dim drRow1 As DataRow = myDataSet.tblIncome.Rows.Add()
                        drRow1.Item(0) = companyName
                        ' Only the section-0 marker carries type 4; the other four markers use
                        ' type 5.
                        drRow1.Item(1) = 4
                        drRow1.Item(2) = lyy
                        drRow1.Item(3) = New Date(CInt(drIncomeM.Item(2)), CInt(drIncomeM.Item(3)), 1)
                        ' A zero amount adds nothing to any total.
                        drRow1.Item(4) = 0D
                        drRow1.Item(5) = 0
                        'Mark the end of cost of sales
                        Dim drRow2 As DataRow = myDataSet.tblIncome.Rows.Add()
                        drRow2.Item(0) = companyName
                        drRow2.Item(1) = 5
                        drRow2.Item(2) = pyy
                        drRow2.Item(3) = New Date(CInt(drIncomeM.Item(2)), CInt(drIncomeM.Item(3)), 1)
                        drRow2.Item(4) = 0D
                        drRow2.Item(5) = 2
                        'Mark the end of income
                        Dim drRow3 As DataRow = myDataSet.tblIncome.Rows.Add()
                        drRow3.Item(0) = companyName
                        drRow3.Item(1) = 5
                        drRow3.Item(2) = cyi
                        drRow3.Item(3) = New Date(CInt(drIncomeM.Item(2)), CInt(drIncomeM.Item(3)), 1)
                        drRow3.Item(4) = 0D
                        drRow3.Item(5) = 1
                        'Mark the end of direct expenses
                        Dim drRow4 As DataRow = myDataSet.tblIncome.Rows.Add()
                        drRow4.Item(0) = companyName
                        drRow4.Item(1) = 5
                        drRow4.Item(2) = cye
                        drRow4.Item(3) = New Date(CInt(drIncomeM.Item(2)), CInt(drIncomeM.Item(3)), 1)
                        drRow4.Item(4) = 0D
                        drRow4.Item(5) = 3
                        'Mark the end of other overheads
                        Dim drRow5 As DataRow = myDataSet.tblIncome.Rows.Add()
                        drRow5.Item(0) = companyName
                        drRow5.Item(1) = 5
                        drRow5.Item(2) = cya
                        drRow5.Item(3) = New Date(CInt(drIncomeM.Item(2)), CInt(drIncomeM.Item(3)), 1)
                        drRow5.Item(4) = 0D
                        drRow5.Item(5) = 4
                    End While
                    drIncomeM.Close()

                End Using


            Next

            ' An empty first table, for example when no company is checked or every total is zero,
            ' becomes an exception so that the Catch shows the message and reopens the options.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If

            ' The relative path is resolved against the process's current directory.
            Dim fi As New IO.FileInfo("arIncomeDT.rdlx")
            Dim report As New PageReport(fi)
            aReport = New PageDocument(report)
            ' The company name, the as-at value already given to both queries, and the footer go
            ' into the report parameters CoName, AsAt and Footer.
            Dim paramCoName As New ParameterValue
            paramCoName.Value = PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(paramCoName)
            Dim paramAsAt As New ParameterValue
            paramAsAt.Value = OptionsForm.ucRptIncomeDTSet.dtpAsAt.EditValue
            aReport.Parameters("AsAt").Values.Add(paramAsAt)
            Dim paramFooter As New ParameterValue
            paramFooter.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(paramFooter)
            ' When the report runs, its data request is answered by aReport_LocateDataSource from
            ' myDataSet.
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' Any failure, including the blank-report exception, is shown and then the options
            ' dialog reopens: OK retries, and Cancel closes the form if the viewer has no pages.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnRedo.PerformClick()
        Finally
            ' A failing Close is swallowed so it cannot replace the original exception; the
            ' connection is closed after every run.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub aReport_LocateDataSource(sender As Object, args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource

        ' Returns the table filled by the latest RefreshForm.
        args.Data = myDataSet.Tables("tblIncome")

    End Sub
    ''' <summary>
    ''' Email items pass True and export items pass False as the third argument; all six use the
    ''' title "company name - form caption" and the current aReport.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF($"{PL_CurrentCompanyName} - {Text}", aReport, True, Nothing, "")
    End Sub
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel($"{PL_CurrentCompanyName} - {Text}", aReport, True, Nothing, "")
    End Sub
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord($"{PL_CurrentCompanyName} - {Text}", aReport, True, Nothing, "")
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF($"{PL_CurrentCompanyName} - {Text}", aReport, False, Nothing, "")
    End Sub
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel($"{PL_CurrentCompanyName} - {Text}", aReport, False, Nothing, "")
    End Sub
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord($"{PL_CurrentCompanyName} - {Text}", aReport, False, Nothing, "")
    End Sub
End Class
