' Builds an income statement from the general ledger of every company checked in the main form's
' company list and shows it in a report viewer. Loading the form calls RefreshForm; while no
' options have been accepted, RefreshForm clicks the redo button, whose setup dialog stores its
' form in OptionsForm on OK and then calls RefreshForm again. RefreshForm unions one query per
' company, merges adjacent rows for the same account into one line, prunes zero lines and loads a
' new arIncome into the viewer. The menu handlers pass the viewer's document to the export
' helpers, with True from the Email items and False from the Export items.
Imports System.Data.SqlClient

Public Class frmRptIncome
    ''' <summary>
    ''' Stays Nothing until the setup dialog is first accepted, and RefreshForm treats Nothing as
    ''' "no options yet". After that the same dialog instance is reused, so it reopens with the
    ''' previous settings.
    ''' </summary>
    Dim OptionsForm As frmRptGLIncomeSetup
    ''' <summary>
    ''' Replaced with a new report on every refresh.
    ''' </summary>
    Dim aReport As arIncome

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim rptOptions As frmRptGLIncomeSetup
        If OptionsForm Is Nothing Then
            rptOptions = New frmRptGLIncomeSetup()
        Else
            rptOptions = OptionsForm
        End If
        ' On cancel, the form closes only when there is nothing to show: options were never
        ' accepted, or the viewer has no pages. Otherwise the current report stays as it is.
        If rptOptions.ShowDialog(Me) <> DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Return
            End If
        Else
            ' OptionsForm is set before RefreshForm so its Nothing check passes and does not
            ' bounce back into this handler.
            OptionsForm = rptOptions
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Friend Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' The click shows the dialog, and on OK it re-enters this method with OptionsForm set.
            ' Return stops this call from going on without options.
            btnRedo.PerformClick()
            Return
        End If

        Try
            ' The connection is opened only if needed; the Finally block closes it again.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim GLIncome As dsBalSheet
            Dim objCmd As SqlCommand
            Dim strCashFlowSQL As String
            Dim blnUsedRev As Boolean
            Dim blnUsedDisc As Boolean
            Dim blnUsedCOS As Boolean
            Dim blnUsedExp As Boolean
            Dim blnUsedOther As Boolean
            Dim intGLCode As Integer
            Dim strGLDesc As String
            Dim drNewGLLine As DataRow
            Dim blnRemoveRow As Boolean

            aReport = New arIncome()
            GLIncome = New dsBalSheet

            strCashFlowSQL = ""

            ' Each company adds a SELECT ending in " UNION ALL ". The database name is
            ' bracket-quoted with any ] doubled. Columns: 0 account number, 1 description, 2
            ' account type, 3 opening balance, 4 journal total between the two dates, 5 account
            ' class.
            For Each lvItem As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                Dim strDbName As String = "[paldb" & Replace(lvItem.Text, "]", "]]") & "]"
                ' Current year reads the base tables and previous year the LY tables. If neither
                ' option is checked, the company adds nothing.
                If OptionsForm.ucRptIncomeSetup.optCurrentYear.IsChecked = True Then
                    strCashFlowSQL = strCashFlowSQL & "SELECT intGLNumber, strDesc, intAccType, decOpenBalance, " & _
                        "(SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM " & strDbName & ".dbo.tblJournalEnt INNER JOIN " & _
                        strDbName & ".dbo.tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                        "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) AND " & _
                        "(tblJournalEnt.intGLNumber = MASTERTABLE.intGLNumber)), intAccClass " & _
                        "FROM " & strDbName & ".dbo.tblAccounts AS MASTERTABLE WHERE (intAccType >= 4) AND (intGroupCode < 3) UNION ALL "
                ElseIf OptionsForm.ucRptIncomeSetup.optPreviousYear.IsChecked = True Then
                    strCashFlowSQL = strCashFlowSQL & "SELECT intGLNumber, strDesc, intAccType, decOpenBalance, " & _
                        "(SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM " & strDbName & ".dbo.tblJournalEntLY INNER JOIN " & _
                        strDbName & ".dbo.tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                        "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) AND " & _
                        "(tblJournalEntLY.intGLNumber = MASTERTABLE.intGLNumber)), intAccClass " & _
                        "FROM " & strDbName & ".dbo.tblAccountsLY AS MASTERTABLE WHERE (intAccType >= 4) AND (intGroupCode < 3) UNION ALL "
                End If
            Next

            ' Strips the trailing " UNION ALL ", which is 11 characters. With no company checked
            ' the string is empty, so Mid gets a negative length and throws, and the Catch below
            ' reports it.
            strCashFlowSQL = Mid(strCashFlowSQL, 1, Len(strCashFlowSQL) - 11)
            ' The ORDER BY applies to the whole union. It puts the same account from different
            ' companies side by side, which the merge in the read loop relies on.
            strCashFlowSQL = strCashFlowSQL & " ORDER BY intAccType, intAccClass, intGLNumber, strDesc"

            objCmd = New SqlCommand(strCashFlowSQL, cn)
            objCmd.Parameters.AddWithValue("@SQStart", OptionsForm.ucRptIncomeSetup.dtpStart.EditValue)
            objCmd.Parameters.AddWithValue("@SQFinish", OptionsForm.ucRptIncomeSetup.dtpFinish.EditValue)
            blnUsedRev = False
            blnUsedDisc = False
            blnUsedCOS = False
            blnUsedExp = False
            blnUsedOther = False
            ' Running key for the merge: the account number and description of the line now being
            ' built.
            intGLCode = 0
            strGLDesc = ""
            drNewGLLine = Nothing

            Using objRdr As SqlDataReader = objCmd.ExecuteReader()
                While objRdr.Read()
                    ' Number and description must both match (the description ignoring case). For
                    ' example, 4000 "Sales" with activity 100 in one company and 250 in another
                    ' gives one line of 350.
                    If intGLCode = CInt(objRdr(0)) And StrComp(strGLDesc, CStr(objRdr(1)), CompareMethod.Text) = 0 Then
                        'We are still working with the same GL Account, so add the value to the same line
                        If OptionsForm.ucRptIncomeSetup.dtpStart.EditValue = OptionsForm.ucRptIncomeSetup.dtpStart.MinValue Then
                            drNewGLLine(3) += CDec(objRdr(3))
                        End If
                        drNewGLLine(3) += CDec(objRdr(4))
                        ' Each flag records that its section has at least one row with non-zero
                        ' activity. The pruning pass below uses the flags to decide which zero
                        ' rows to keep.
                        If CDec(objRdr(4)) <> 0 Then
                            Select Case CType(objRdr(5), Integer)
                                Case 35
                                    blnUsedDisc = True
                                Case 42
                                    blnUsedExp = True
                                Case 43
                                    blnUsedOther = True
                                Case Else
                                    If CType(objRdr(2), Integer) = 4 Then blnUsedRev = True
                                    If CType(objRdr(2), Integer) = 5 Then blnUsedCOS = True
                            End Select
                        End If
                    Else
                        intGLCode = CInt(objRdr(0))
                        strGLDesc = CStr(objRdr(1))
                        ' Starts a new report line. Column 6 holds the section code: 0 for type-4
                        ' accounts, 1 for class 35, 2 for type-5 accounts, 3 for class 42 and 4
                        ' for class 43.
                        drNewGLLine = GLIncome.tblBalSheet.Rows.Add()
                        drNewGLLine(0) = CInt(objRdr(0))    'GL Code
                        drNewGLLine(1) = CStr(objRdr(1))    'GL Description
                        drNewGLLine(2) = CInt(objRdr(2))    'GL Account Type
                        If OptionsForm.ucRptIncomeSetup.dtpStart.EditValue = OptionsForm.ucRptIncomeSetup.dtpStart.MinValue Then
                            drNewGLLine(3) = CDec(objRdr(3))    'Opening Balance
                        Else
                            drNewGLLine(3) = 0D
                        End If
                        drNewGLLine(3) += CDec(objRdr(4))    'GL Activity
                        drNewGLLine(4) = mSystemVariables.AccountClass(CInt(objRdr(5)))  'GL Class (eg. Inventory)
                        drNewGLLine(5) = CInt(objRdr(5))    'GL Class number
                        ' Classes 35, 42 and 43 take precedence over the account type. Other
                        ' classes fall back to type 4 or 5, and any other type leaves column 6
                        ' unset.
                        Select Case CType(objRdr(5), Integer)
                            Case 35
                                If Not blnUsedDisc And CDec(objRdr(4)) <> 0 Then blnUsedDisc = True
                                drNewGLLine(6) = 1
                            Case 42
                                If Not blnUsedExp And CDec(objRdr(4)) <> 0 Then blnUsedExp = True
                                drNewGLLine(6) = 3
                            Case 43
                                If Not blnUsedOther And CDec(objRdr(4)) <> 0 Then blnUsedOther = True
                                drNewGLLine(6) = 4
                            Case Else
                                If CType(objRdr(2), Integer) = 4 Then
                                    If Not blnUsedRev And CDec(objRdr(4)) <> 0 Then blnUsedRev = True
                                    drNewGLLine(6) = 0
                                ElseIf CType(objRdr(2), Integer) = 5 Then
                                    If Not blnUsedCOS And CDec(objRdr(4)) <> 0 Then blnUsedCOS = True
                                    drNewGLLine(6) = 2
                                End If
                        End Select
                    End If
                End While

                objRdr.Close()
            End Using

            ' Walks backwards so RemoveAt does not shift rows not yet visited. A zero-total row
            ' survives only while its section has no non-zero activity and no zero row kept so
            ' far. For example, if every type-4 row is zero, the last one in sort order is kept
            ' and the rest are removed. Zero rows outside the five sections are always removed.
            For intRowCounter As Integer = GLIncome.tblBalSheet.Rows.Count - 1 To 0 Step -1
                blnRemoveRow = False
                With GLIncome.tblBalSheet.Rows.Item(intRowCounter)
                    If CDec(.Item(3)) = 0 Then
                        Select Case CType(.Item(5), Integer)
                            Case 35
                                If Not blnUsedDisc Then
                                    blnUsedDisc = True
                                    blnRemoveRow = False
                                Else
                                    blnRemoveRow = True
                                End If
                            Case 42
                                If Not blnUsedExp Then
                                    blnUsedExp = True
                                    blnRemoveRow = False
                                Else
                                    blnRemoveRow = True
                                End If
                            Case 43
                                If Not blnUsedOther Then
                                    blnUsedOther = True
                                    blnRemoveRow = False
                                Else
                                    blnRemoveRow = True
                                End If
                            Case Else
                                If CType(.Item(2), Integer) = 4 Then
                                    If Not blnUsedRev Then
                                        blnUsedRev = True
                                        blnRemoveRow = False
                                    Else
                                        blnRemoveRow = True
                                    End If
                                ElseIf CType(.Item(2), Integer) = 5 Then
                                    If Not blnUsedCOS Then
                                        blnUsedCOS = True
                                        blnRemoveRow = False
                                    Else
                                        blnRemoveRow = True
                                    End If
                                Else
                                    blnRemoveRow = True
                                End If
                        End Select
                        If blnRemoveRow Then GLIncome.tblBalSheet.Rows.RemoveAt(intRowCounter)
                    End If
                End With
            Next

            ' An empty result is thrown into the Catch below, which shows the message and reopens
            ' the setup dialog.
            If GLIncome.Tables(0).Rows.Count = 0 Then Throw New Exception("The report requested was blank and therefore cancelled.")
            ' The report binds to its own dataset, so the built rows are merged into it.
            aReport.DsBalSheet1.Merge(GLIncome)

            aReport.CoName.Value = PL_CurrentCompanyName
            ' The dates are passed to the report as strings.
            aReport.StartDate.Value = CStr(OptionsForm.ucRptIncomeSetup.dtpStart.EditValue)
            aReport.FinishDate.Value = CStr(OptionsForm.ucRptIncomeSetup.dtpFinish.EditValue)
            aReport.Footer.Value = PL_ReportFooter
            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Reopens the setup dialog so the options can be changed. Cancelling there closes the
            ' form if the viewer has no pages.
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are swallowed so they do not replace the report result or
                ' the message already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title is "<company> - <form caption>". The Email items pass True as the third
        ' argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' The Export items pass False as the third argument, and the other arguments match the
        ' Email items.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")
    End Sub
End Class
