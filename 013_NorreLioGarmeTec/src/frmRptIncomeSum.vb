' Builds a multi-company income summary report and shows it in a viewer, with export and email
' menu actions. The options dialog is shown first, and only an OK result stores it and calls
' RefreshForm. RefreshForm queries each ticked company's database, fills a dataset with one row
' per account tagged with a section index, and adds five title rows per company. It then drops
' title rows that have no label and loads a page report. The report pulls that dataset through the
' LocateDataSource handler, so the dataset must be filled before the document is loaded.
Imports System.Collections.Generic
Imports System.IO
Imports NorreLio.GarmeTec.mSystemVariables
Imports DevExpress.Xpf.Editors
Imports GrapeCity.ActiveReports.Document.Section

Public Class frmRptIncomeSum

    ''' <summary>
    ''' Stays Nothing until the options dialog first returns OK. It is then reused, so reopening the
    ''' dialog keeps the previous choices.
    ''' </summary>
    Dim OptionsForm As frmRptGLIncomeSumSet
    ''' <summary>
    ''' Rebuilt on every refresh and handed to the report when it asks for its data source.
    ''' </summary>
    Dim myDataSet As dsIncomeSum

    ''' <summary>
    ''' Declared WithEvents so that assigning a new document in RefreshForm also wires up its
    ''' LocateDataSource handler.
    ''' </summary>
    Private WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument

    Dim Companies As New List(Of String)

    ''' <summary>
    ''' Shows the options dialog and rebuilds the report on OK. It is also the fallback both when no
    ''' options exist yet and after a build error.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim newOptionsForm As frmRptGLIncomeSumSet

        If OptionsForm Is Nothing Then
            newOptionsForm = New frmRptGLIncomeSumSet()
        Else
            newOptionsForm = OptionsForm
        End If

        ' On Cancel the form closes only if nothing has been shown yet, either because no options
        ' were ever accepted or because the viewer holds no pages. Otherwise the current report
        ' stays on screen.
        If newOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            OptionsForm = newOptionsForm
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Opening the form starts the first build, which finds no options yet and so opens the dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Needs OptionsForm to be set. Without it, the method clicks Redo, which calls back into
    ''' RefreshForm only after the dialog returns OK.
    ''' </summary>
    Friend Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is closed again in Finally, so each refresh reopens it.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            myDataSet = New dsIncomeSum()

            Dim strTotalRev, strTotalGP, strCOSTitle, strEmpTitle, strDepTitle As String
            strTotalRev = ""
            strTotalGP = ""
            strCOSTitle = ""
            strEmpTitle = ""
            strDepTitle = ""

            ' The five section titles are reset for each ticked company, so each company's title
            ' rows carry its own first account of each section.
            Dim companyTitles As New Dictionary(Of String, String())
            ' First pass: reads each ticked company's accounts into rows and remembers that
            ' company's first label for each of the five sections, keyed by the company's list
            ' text.
            For Each Company As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                'Add the company to the list
                Companies.Add(Company.Text)
                ' Clearing the labels here stops one company's first labels from leaking into the
                ' next company.
                strTotalRev = "" : strTotalGP = "" : strCOSTitle = "" : strEmpTitle = "" : strDepTitle = ""

                'Change database
                cn.ChangeDatabase("paldb" & Company.Text)

                'Get company name
                Dim strCoName As String = New SqlClient.SqlCommand("SELECT strName FROM tblCompany", cn).ExecuteScalar()

                Dim command As New SqlClient.SqlCommand()
                command.Connection = cn

                Dim strSQL = ""
                ' If neither year option is ticked, strSQL stays empty and the reader call throws.
                ' The Catch block then shows the message and reopens the dialog.
                If OptionsForm.ucRptIncomeSumSet.optCurrentYear.IsChecked = True Then
                    ' The first half returns accounts with intAccType of 4 or more and
                    ' intGroupCode below 3 that have a nonzero posted total up to the as-at date.
                    ' The UNION ALL adds every group-code-3 account with a zero amount, whether
                    ' posted or not. ORDER BY sorts the combined result by GL number.
                    strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, SUM(tblJournalEnt.decAmount), tblAccounts.intGroupCode, tblAccounts.intAccClass" & _
                                " FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID INNER JOIN" & _
                                " tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber" & _
                                " WHERE (tblJournal.dteJournalDate <= @SQAsAt) AND (tblAccounts.intAccType >= 4) AND (tblAccounts.intGroupCode < 3)" & _
                                " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, tblAccounts.intAccClass" & _
                                " HAVING SUM(tblJournalEnt.decAmount) <> 0" & _
                                " UNION ALL" & _
                                " SELECT intGLNumber,strDesc,intAccType,0,intGroupCode,intAccClass FROM tblAccounts" & _
                                " WHERE intGroupCode = 3 AND intAccType >= 4 ORDER BY intGLNumber"
                ElseIf OptionsForm.ucRptIncomeSumSet.optPreviousYear.IsChecked = True Then
                    ' Same shape as the current-year query, but read from the LY tables.
                    strSQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, SUM(tblJournalEntLY.decAmount), tblAccountsLY.intGroupCode, tblAccountsLY.intAccClass" & _
                                " FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID INNER JOIN" & _
                                " tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber" & _
                                " WHERE (tblJournalLY.dteJournalDate <= @SQAsAt) AND (tblAccountsLY.intAccType >= 4) AND (tblAccountsLY.intGroupCode < 3)" & _
                                " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsLY.intGroupCode, tblAccountsLY.intAccClass" & _
                                " HAVING SUM(tblJournalEntLY.decAmount) <> 0" & _
                                " UNION ALL" & _
                                " SELECT intGLNumber,strDesc,intAccType,0,intGroupCode,intAccClass FROM tblAccountsLY" & _
                                " WHERE intGroupCode = 3 AND intAccType >= 4 ORDER BY intGLNumber"
                End If

                command.CommandText = strSQL

                ' The as-at date is passed as a parameter and is not spliced into the SQL text.
                command.Parameters.AddWithValue("@SQAsAt", OptionsForm.ucRptIncomeSumSet.dtpAsAt.EditValue)

                Using reader As SqlClient.SqlDataReader = command.ExecuteReader()
                    Do While reader.Read()
                        ' Columns: 0 company name, 1 account type, 2 "number description" label, 3
                        ' amount, 4 section index from 0 to 4.
                        Dim aRow As DataRow = myDataSet.tblIncome.Rows.Add()

                        aRow(0) = strCoName
                        aRow(1) = CInt(reader(2))
                        aRow(2) = CStr(reader(0)) & " " & CStr(reader(1))
                        aRow(3) = CDec(reader(3))
                        ' Section comes from intAccClass first: 35 gives 1, 42 gives 3, 43 gives
                        ' 4. Any other class falls back to account type, where 4 gives 0 and 5
                        ' gives 2. For example, GL 5100 "Wages" with class 42 gets section 3, and
                        ' "5100 Wages" becomes the title if it is the first such row, which in
                        ' ORDER BY order means the lowest GL number. A row matching neither rule
                        ' leaves column 4 unset.
                        Select Case CInt(reader(5))
                            Case 35
                                If strCOSTitle = "" Then
                                    strCOSTitle = CStr(reader(0)) & " " & CStr(reader(1))
                                End If
                                aRow(4) = 1
                            Case 42
                                If strEmpTitle = "" Then
                                    strEmpTitle = CStr(reader(0)) & " " & CStr(reader(1))
                                End If
                                aRow(4) = 3
                            Case 43
                                If strDepTitle = "" Then
                                    strDepTitle = CStr(reader(0)) & " " & CStr(reader(1))
                                End If
                                aRow(4) = 4
                            Case Else
                                If CInt(reader(2)) = 4 Then
                                    'total revenue
                                    If strTotalRev = "" Then
                                        strTotalRev = CStr(reader(0)) & " " & CStr(reader(1))
                                    End If
                                    aRow(4) = 0
                                ElseIf CInt(reader(2)) = 5 Then
                                    'total cos
                                    If strTotalGP = "" Then
                                        strTotalGP = CStr(reader(0)) & " " & CStr(reader(1))
                                    End If
                                    aRow(4) = 2
                                End If
                        End Select

                    Loop
                    reader.Close()
                End Using
                ' Saves a snapshot of this company's five labels in the section order 0 to 4, so
                ' the second pass can read them.
                companyTitles(Company.Text) = New String() {strTotalRev, strTotalGP, strCOSTitle, strEmpTitle, strDepTitle}
            Next Company

            ' Second pass: adds one title row per section for each company, with a zero amount.
            ' Its key lookup relies on the same checked items as the first pass.
            For Each Company As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                'Change database
                cn.ChangeDatabase("paldb" & Company.Text)

                'Get company name
                Dim strCoName As String = New SqlClient.SqlCommand("SELECT strName FROM tblCompany", cn).ExecuteScalar()

                Dim titles As String() = companyTitles(Company.Text)
                strTotalRev = titles(0) : strTotalGP = titles(1) : strCOSTitle = titles(2) : strEmpTitle = titles(3) : strDepTitle = titles(4)
                Dim aRow As DataRow = myDataSet.tblIncome.Rows.Add()
                aRow(0) = strCoName
                ' The title rows reuse account type 4 for the revenue section and 5 for the other
                ' four, matching the types their detail rows came from.
                aRow(1) = 4
                aRow(2) = strTotalRev
                aRow(3) = 0D
                aRow(4) = 0

                aRow = myDataSet.tblIncome.Rows.Add()
                aRow(0) = strCoName
                aRow(1) = 5
                aRow(2) = strTotalGP
                aRow(3) = 0D
                aRow(4) = 2

                Dim bRow As DataRow = myDataSet.tblIncome.Rows.Add()
                bRow(0) = strCoName
                bRow(1) = 5
                bRow(2) = strCOSTitle
                bRow(3) = 0D
                bRow(4) = 1

                bRow = myDataSet.tblIncome.Rows.Add()
                bRow(0) = strCoName
                bRow(1) = 5
                bRow(2) = strEmpTitle
                bRow(3) = 0D
                bRow(4) = 3

                bRow = myDataSet.tblIncome.Rows.Add()
                bRow(0) = strCoName
                bRow(1) = 5
                bRow(2) = strDepTitle
                bRow(3) = 0D
                bRow(4) = 4
            Next Company
            Dim iRow As Integer
            ' Walks backwards so that RemoveAt only shifts rows already visited. With 10 rows,
            ' removing index 9 leaves indexes 0 to 8 unchanged.
            For iRow = myDataSet.tblIncome.Rows.Count - 1 To 0 Step -1
                Dim bolDelRow As Boolean = False
                Dim aRow As DataRow = myDataSet.tblIncome.Rows(iRow)
                ' Drops any section-0-to-4 row with an empty label, which in practice means a
                ' title row for a section where that company had no account. All five cases apply
                ' the same test.
                Select Case CInt(aRow(4))
                    Case 0
                        If CStr(aRow(2)) = "" Then
                            bolDelRow = True
                        End If
                    Case 1
                        If CStr(aRow(2)) = "" Then
                            bolDelRow = True
                        End If
                    Case 2
                        If CStr(aRow(2)) = "" Then
                            bolDelRow = True
                        End If
                    Case 3
                        If CStr(aRow(2)) = "" Then
                            bolDelRow = True
                        End If
                    Case 4
                        If CStr(aRow(2)) = "" Then
                            bolDelRow = True
                        End If
                End Select

                If bolDelRow Then myDataSet.tblIncome.Rows.RemoveAt(iRow)
            Next iRow

            ' If nothing survives the cleanup, this throws into the Catch block, so the user sees
            ' the message and gets the dialog again instead of a blank report.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If

            ' The layout file is looked up by relative path, so it resolves against the process's
            ' current directory.
            Dim fi As New FileInfo("arIncomeSum.rdlx")
            Dim report As New GrapeCity.ActiveReports.PageReport(fi)

            aReport = New GrapeCity.ActiveReports.Document.PageDocument(report)

            Dim paramCoName As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            ' The CoName parameter takes the current company name even when several companies are
            ' ticked; each data row carries its own company name in column 0.
            paramCoName.Value = PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(paramCoName)

            Dim paramAsAt As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            paramAsAt.Value = OptionsForm.ucRptIncomeSumSet.dtpAsAt.EditValue
            aReport.Parameters("AsAt").Values.Add(paramAsAt)

            Dim paramFooter As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            paramFooter.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(paramFooter)

            Viewer1.LoadDocument(aReport)

            ' Exit Sub inside Try still runs the Finally block, so the connection is closed on
            ' success too.
            Exit Sub


        Catch ex As System.Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' After an error the dialog reopens. Cancelling it closes the form only when no report
            ' has been shown yet.
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Close errors are swallowed so that they cannot hide the original outcome.
                If Not (cn.State = ConnectionState.Closed) Then
                    cn.Close()
                End If
            Catch
            End Try

        End Try

    End Sub


    ''' <summary>
    ''' The report requests its data here while it is being processed, so myDataSet must already
    ''' hold the rows built in RefreshForm.
    ''' </summary>
    Private Sub aReport_LocateDataSource(ByVal sender As Object, ByVal args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource
        args.Data = myDataSet.Tables("tblIncome")
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The output title is "company name - form caption". The email handlers pass True as the
        ' third argument and the export handlers pass False, and that is the only difference
        ' between each pair.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.aReport, True, Nothing, "")
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.aReport, True, Nothing, "")
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.aReport, True, Nothing, "")
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.aReport, False, Nothing, "")

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.aReport, False, Nothing, "")

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.aReport, False, Nothing, "")
    End Sub

End Class
