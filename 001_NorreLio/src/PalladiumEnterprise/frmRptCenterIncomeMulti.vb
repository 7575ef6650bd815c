' Builds and shows a monthly income report for one or more cost centers picked in an options
' dialog. RefreshForm reads the dialog's settings and runs one grouped SQL query per selected
' center, against either the current-year tables or the LY tables. It copies the qualifying rows
' into the tblIncome table of a fresh dsCenterIncomeMulti, then loads an .rdlx page report, fills
' its parameters and hands it to the viewer. The report gets its data through the LocateDataSource
' handler, which returns that same table. The options dialog opens through btnRedo whenever no
' options have been accepted yet or a refresh fails, and the export and email menu items pass the
' loaded document to clExportReports.
Imports GrapeCity.ActiveReports.Expressions.ExpressionObjectModel
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCenterIncomeMulti

    ''' <summary>
    ''' The last options dialog the user accepted with OK. It stays Nothing until then, and
    ''' RefreshForm reads every query setting from its controls.
    ''' </summary>
    Private OptionsForm As frmRptCenterIncomeMultiSet

    ''' <summary>
    ''' Replaced by a new instance at the start of each refresh. The LocateDataSource handler hands
    ''' its tblIncome table to the report, so it must be filled before the viewer loads the
    ''' document.
    ''' </summary>
    Private myDataSet As New dsCenterIncomeMulti
    ''' <summary>
    ''' Declared WithEvents so aReport_LocateDataSource runs for whichever document is currently
    ''' assigned. The export handlers also pass it on, so it is Nothing until a refresh gets as far
    ''' as building the report.
    ''' </summary>
    Private WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument
    ''' <summary>
    ''' Receives the text of each selected item as RefreshForm walks the selection.
    ''' </summary>
    Private strSelectedItems As New List(Of String)

    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimized, then raises it; this form stays open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()

    End Sub

    'Redo the report (and ask for new options)

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRedo.Click
        Dim OptionsForm2 As frmRptCenterIncomeMultiSet

        ' Reusing the accepted dialog keeps its previous choices as the starting point. A new
        ' dialog is made only while no options have been accepted.
        If OptionsForm Is Nothing Then
            OptionsForm2 = New frmRptCenterIncomeMultiSet
        Else
            OptionsForm2 = OptionsForm
        End If
        Select Case OptionsForm2.ShowDialog(Me)
            Case DialogResult.OK
                ' Only an OK commits the dialog, so cancelling the first dialog leaves OptionsForm
                ' Nothing.
                OptionsForm = OptionsForm2
                RefreshForm()
            Case Else
                ' On cancel the form closes if no options were ever accepted or the viewer holds
                ' no pages; otherwise the last report stays on screen.
                If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' On the first load OptionsForm is Nothing, so RefreshForm opens the options dialog, which
    ''' calls back into RefreshForm on OK.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Form should already be loaded, just needs refreshing

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds the data set and the report from the current options. With no options yet it defers
    ''' to btnRedo, whose OK path calls this method again. Any failure, including a report with no
    ''' rows, shows the error dialog and reopens the options dialog, and the connection is closed
    ''' either way.
    ''' </summary>
    Public Sub RefreshForm()

        Dim mItem As System.Windows.Forms.ListViewItem
        Dim SQLDescription As String
        Dim comTemp As SqlClient.SqlCommand

        Dim strLoc() As String

        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            'Open DataBase
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A fresh data set per run, so rows from an earlier report are not carried into this
            ' one.
            myDataSet = New dsCenterIncomeMulti

            'Split the string to get the various levels (if necessary)
            strLoc = Split(OptionsForm.txtLoc.Text, "\")

            ' One command per selected item, each with its own parameter collection, so the same
            ' parameter names can be added again on the next pass.
            For Each mItem In OptionsForm.lvwAccounts.SelectedItems
                strSelectedItems.Add(mItem.Text)
                comTemp = New SqlClient.SqlCommand
                comTemp.CommandTimeout = mSystemVariables.PL_ReportTimeout
                comTemp.Connection = cn
                With OptionsForm
                    ' The current-year and LY queries differ only in table names. Both sum center
                    ' amounts per account and calendar month for journal dates up to and including
                    ' the as-at date.
                    If .optCurrentYear.Checked Then
                        SQLDescription = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, " _
                            & "DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, " _
                            & "SUM(tblCenterEnt.decAmount) AS Expr1 " _
                            & "FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber " _
                            & "INNER JOIN tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum " _
                            & "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " _
                            & "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                            & "WHERE (tblJournal.dteJournalDate <= @SQAsAt)"
                    Else
                        SQLDescription = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, " _
                            & "DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, " _
                            & "SUM(tblCenterEntLY.decAmount) AS Expr1 " _
                            & "FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber " _
                            & "INNER JOIN tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum " _
                            & "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " _
                            & "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                            & "WHERE (tblJournalLY.dteJournalDate <= @SQAsAt)"
                    End If
                    ' An empty path means the selected items are level 1 names. When chkIncLower
                    ' is off, the next level must be NULL, which keeps only entries posted to the
                    ' center itself and drops those of centers beneath it.
                    If Len(.txtLoc.Text) = 0 Then
                        If .optCurrentYear.Checked Then
                            SQLDescription &= " AND (tblCenters.strLvl1 = @SQLevel1)" 'Only match the centers' level 1 name
                            If .chkIncLower.Checked = False Then
                                'Exclude lower centers
                                SQLDescription &= "AND (tblCenters.strLvl2 IS NULL)"
                            End If
                            ' Grouping by account, year and month gives one row per account per
                            ' month, sorted by account and then by date.
                            SQLDescription &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)" 'Added 'HAVING' to limit the amount of data passed back
                        Else
                            SQLDescription &= " AND (tblCentersLY.strLvl1 = @SQLevel1)" 'Only match the centers' level 1 name
                            If .chkIncLower.Checked = False Then
                                'Exclude lower centers
                                SQLDescription &= "AND (tblCentersLY.strLvl2 IS NULL)"
                            End If
                            SQLDescription &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)" 'Added 'HAVING' to limit the amount of data passed back
                        End If
                        comTemp.CommandText = SQLDescription
                        comTemp.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                        comTemp.Parameters.AddWithValue("@SQLevel1", mItem.Text)
                    Else
                        ' The number of path parts sets the level the item sits at: one part puts
                        ' it at level 2, two at level 3, three at level 4. For example,
                        ' North\Sales splits into two parts, so the query matches strLvl1 = North,
                        ' strLvl2 = Sales and strLvl3 = the item text, and drops strLvl4 entries
                        ' unless lower centers are included.
                        If strLoc.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                SQLDescription &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)" 'Only match the centers' level 1 name and level2 name
                                If .chkIncLower.Checked = False Then
                                    'Exclude lower centers
                                    SQLDescription &= "AND (tblCenters.strLvl3 IS NULL)"
                                End If
                                SQLDescription &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"  'Added 'HAVING' to limit the amount of data passed back
                            Else
                                SQLDescription &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)" 'Only match the centers' level 1 name and level2 name
                                If .chkIncLower.Checked = False Then
                                    'Exclude lower centers
                                    SQLDescription &= "AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                                SQLDescription &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"  'Added 'HAVING' to limit the amount of data passed back
                            End If
                            comTemp.CommandText = SQLDescription
                            comTemp.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                            ' Path parts fill the upper levels in order, and the selected item
                            ' fills the level just below them.
                            comTemp.Parameters.AddWithValue("@SQLevel1", strLoc(0))
                            comTemp.Parameters.AddWithValue("@SQLevel2", mItem.Text)
                        ElseIf strLoc.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                SQLDescription &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)" 'Only match the centers' level 1 to level 3 names
                                If .chkIncLower.Checked = False Then
                                    'Exclude lower centers
                                    SQLDescription &= "AND (tblCenters.strLvl4 IS NULL)"
                                End If
                                SQLDescription &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)" 'Added 'HAVING' to limit the amount of data passed back
                            Else
                                SQLDescription &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)" 'Only match the centers' level 1 to level 3 names
                                If .chkIncLower.Checked = False Then
                                    'Exclude lower centers
                                    SQLDescription &= "AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                                SQLDescription &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"  'Added 'HAVING' to limit the amount of data passed back
                            End If
                            comTemp.CommandText = SQLDescription
                            comTemp.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                            comTemp.Parameters.AddWithValue("@SQLevel1", strLoc(0))
                            comTemp.Parameters.AddWithValue("@SQLevel2", strLoc(1))
                            comTemp.Parameters.AddWithValue("@SQLevel3", mItem.Text)
                        ElseIf strLoc.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                SQLDescription &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)" 'Only match the centers' level 1 to level 4 names
                                If .chkIncLower.Checked = False Then
                                    'Exclude lower centers
                                    SQLDescription &= "AND (tblCenters.strLvl5 IS NULL)"
                                End If
                                SQLDescription &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)" 'Added 'HAVING' to limit the amount of data passed back
                            Else
                                SQLDescription &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)" 'Only match the centers' level 1 to level 4 names
                                If .chkIncLower.Checked = False Then
                                    'Exclude lower centers
                                    SQLDescription &= "AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                                SQLDescription &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"  'Added 'HAVING' to limit the amount of data passed back
                            End If
                            comTemp.CommandText = SQLDescription
                            comTemp.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                            comTemp.Parameters.AddWithValue("@SQLevel1", strLoc(0))
                            comTemp.Parameters.AddWithValue("@SQLevel2", strLoc(1))
                            comTemp.Parameters.AddWithValue("@SQLevel3", strLoc(2))
                            comTemp.Parameters.AddWithValue("@SQLevel4", mItem.Text)
                        Else
                            ' Four or more path parts put the item at level 5. Only the first four
                            ' parts are used, and no lower-level exclusion is added because
                            ' strLvl5 is the deepest level queried.
                            If .optCurrentYear.Checked Then
                                SQLDescription &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)" 'Only match the centers' level 1 to level 5 names
                                SQLDescription &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"  'Added 'HAVING' to limit the amount of data passed back
                            Else
                                SQLDescription &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)" 'Only match the centers' level 1 to level 5 names
                                SQLDescription &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"  'Added 'HAVING' to limit the amount of data passed back
                            End If
                            comTemp.CommandText = SQLDescription
                            comTemp.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                            comTemp.Parameters.AddWithValue("@SQLevel1", strLoc(0))
                            comTemp.Parameters.AddWithValue("@SQLevel2", strLoc(1))
                            comTemp.Parameters.AddWithValue("@SQLevel3", strLoc(2))
                            comTemp.Parameters.AddWithValue("@SQLevel4", strLoc(3))
                            comTemp.Parameters.AddWithValue("@SQLevel5", mItem.Text)
                        End If
                    End If
                End With
                'Run the SQL
                Using dtrTemp As SqlClient.SqlDataReader = comTemp.ExecuteReader

                    ' Reader columns follow the SELECT list: 0 account number, 1 description, 2
                    ' account type, 3 year, 4 month, 5 summed amount.
                    While dtrTemp.Read
                        'Transfer the data to this report.

                        'Only bring back the right accounts
                        If CInt(dtrTemp.Item(2)) >= 4 Then

                            ' Account types below 4 never reach here. Columns are filled by
                            ' position: the item text keeps each center's rows apart, and the
                            ' account number and description are joined with a space. Year and
                            ' month become the first day of that month, so year Y and month M give
                            ' day 1 of month M in year Y.
                            Dim newRow As DataRow = myDataSet.tblIncome.Rows.Add()
                            newRow(0) = mItem.Text
                            newRow(1) = CInt(dtrTemp.Item(2))
                            newRow(2) = CStr(dtrTemp.Item(0)) & " " & CStr(dtrTemp.Item(1))
                            newRow(3) = New Date(CInt(dtrTemp.Item(3)), CInt(dtrTemp.Item(4)), 1)
                            newRow(4) = CDec(dtrTemp.Item(5))

                        End If

                    End While
                    dtrTemp.Close()
                End Using

            Next

            ' If the table is empty after all items, a NoDataFoundException is raised. The Catch
            ' below reports it and reopens the options dialog.
            If myDataSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The report layout is read from arCenterIncomeMulti.rdlx in the application's startup
            ' folder; any failure to load it goes through the same Catch.
            Dim oStream As IO.FileInfo = New IO.FileInfo(Application.StartupPath & "\arCenterIncomeMulti.rdlx")
            Dim oDef As GrapeCity.ActiveReports.PageReport = New GrapeCity.ActiveReports.PageReport(oStream)
            ' Assigning aReport attaches the WithEvents handler, which later supplies the report's
            ' data from myDataSet.
            aReport = New GrapeCity.ActiveReports.Document.PageDocument(oDef)

            'Set the company name.
            Dim paramETE As ParameterValue = New ParameterValue
            paramETE.Value = mSysVariables.PL_CurrentCompanyName
            ' Each value is looked up by parameter name in the loaded layout, so these names must
            ' exist there.
            aReport.Parameters("CoName").Values.Add(paramETE)

            Dim paramD1 As ParameterValue = New ParameterValue
            ' The as-at date shown on the report is the same value that bounded the query.
            paramD1.Value = OptionsForm.dtpAsAt.Value
            aReport.Parameters("AsAt").Values.Add(paramD1)

            'Set the Decimal Places format.
            Dim paramD As ParameterValue = New ParameterValue
            paramD.Value = PL_CurrencyDecimal
            aReport.Parameters("DecimalPlaces").Values.Add(paramD)

            'Set the Footer.
            Dim paramF As ParameterValue = New ParameterValue
            paramF.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(paramF)

            'Tell the report to use the datafile
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' Shows the error, then reopens the options dialog. OK there runs RefreshForm again;
            ' cancel may close the form, as in btnRedo_Click.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            'Close the connection (make sure)
            Try
                ' Any error from closing is ignored, so it cannot replace the outcome of the block
                ' above.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
                'Do nothing
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Called by the report when it needs data; it returns the tblIncome table of whichever
    ''' myDataSet is current at that moment.
    ''' </summary>
    Private Sub aReport_LocateDataSource(ByVal sender As Object, ByVal args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource
        args.Data = myDataSet.Tables("tblIncome")
    End Sub

    ''' <summary>
    ''' The email handlers pass True as the third argument and the export handlers pass False;
    ''' otherwise each pair makes the same call, titled with the company name and this form's
    ''' caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        'Email PDF
        clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, aReport, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The Excel call takes one more argument than the PDF and Word calls, a False between the two
    ''' empty strings.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        'Email Excel
        clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, aReport, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        'Email Word
        clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, aReport, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same call as the PDF email item but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        'Create a PDF export
        clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, aReport, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        'Create an Excel export
        clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, aReport, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same call as the Word email item but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        'Create a Word export
        clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, aReport, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
