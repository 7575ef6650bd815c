' Builds an aged analysis of customer balances across every company checked in the main form's
' list and shows it in a page-report viewer. RefreshForm gets its settings from the options dialog
' opened by btnRedo, then switches the shared connection cn to each company's database in turn.
' For each company it sums open transaction lines per customer into five amount columns of a typed
' dataset: the total and four age buckets. The report pulls that table through its
' LocateDataSource event, while report parameters carry the as-at date, the bucket labels and the
' footer. The menu handlers pass the loaded document to clExportReports to export or email it.
Imports System.Data.SqlClient
Imports System.IO
Imports GrapeCity.ActiveReports

Public Class frmRptAged
    Private OptionsForm As frmRptAgedSet
    Private myDataSet As dsAged
    Private WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument
    Private Companies As New List(Of String)

    ''' <summary>
    ''' Reuses the options form from the last accepted run so earlier choices reappear, and stores a
    ''' new one only when the user confirms with OK, which then rebuilds the report.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim aForm As frmRptAgedSet
        If OptionsForm Is Nothing Then
            aForm = New frmRptAgedSet()
        Else
            aForm = OptionsForm
        End If

        If aForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            OptionsForm = aForm
            RefreshForm()
        Else
            ' After a cancel, the viewer closes itself if no options were ever accepted or nothing
            ' is on screen, so an empty viewer is never left open.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If

    End Sub

    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' With no options yet, control passes to btnRedo, whose OK path calls back in here. On any
    ''' error the message is shown and the options dialog reopens. The connection is closed in every
    ''' case.
    ''' </summary>
    Friend Sub RefreshForm()
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Dim aCoName As String
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            myDataSet = New dsAged

            ' These defaults apply only if tblCoOpts returns no rows. Thresholds come from the
            ' first checked company alone and are used for all of them. If several rows come back,
            ' the last one wins.
            Dim PdDays As Integer = 30
            Dim Pd2Days As Integer = 60
            Dim Pd3Days As Integer = 90
            Dim fFirst As Boolean = True

            For Each LVI As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                Companies.Add(LVI.Text)
                ' Each company has its own database, named by the prefix plus the list item's
                ' text.
                cn.ChangeDatabase("paldb" & LVI.Text)
                aCoName = CType((New SqlCommand("SELECT strName FROM tblCompany", cn).ExecuteScalar), String)

                If fFirst Then
                    Dim aCmd As New SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3 FROM tblCoOpts", cn)
                    Using aRdr As SqlDataReader = aCmd.ExecuteReader
                        Do While aRdr.Read

                            PdDays = CType(aRdr.Item(0), Integer)
                            Pd2Days = CType(aRdr.Item(1), Integer)
                            Pd3Days = CType(aRdr.Item(2), Integer)

                        Loop
                        aRdr.Close()
                    End Using
                    fFirst = False
                End If

                Dim aCommand As New SqlCommand With {
                    .Connection = cn
                    }
                Dim aSql As String

                ' Returns each unreversed line dated on or before the as-at date. It leaves out
                ' transactions whose unreversed lines up to that date net to zero in both amount
                ' columns. Sorting by customer name keeps each customer's lines together, which
                ' the grouping loop below depends on.
                aSql = "SELECT tblCustTrans.strCustName, tblCustTrans.dteJournalDate, tblCustTransDT.decAmount "
                aSql &= "FROM tblCustTrans INNER JOIN "
                aSql &= "tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID "
                aSql &= "WHERE"
                aSql &= " tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt AND tblCustTransDT.lngCustTrID "
                aSql &= "NOT IN (SELECT tblCustTransDT.lngCustTrID "
                aSql &= "FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID "
                aSql &= "WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt2 GROUP BY tblCustTransDT.lngCustTrID "
                aSql &= "HAVING SUM(tblCustTransDT.decAmount) = 0 AND SUM(tblCustTransDT.decAmountF) = 0) "
                aSql &= "ORDER BY tblCustTrans.strCustName"

                aCommand.CommandText = aSql
                ' The query names the date twice, so the same value is bound to both names.
                aCommand.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                aCommand.Parameters.AddWithValue("@SQAsAt2", OptionsForm.dtpAsAt.Value)

                ' These are reset for each company, so a customer trading with two companies gets
                ' one row per company.
                Dim CustName As String = ""
                Dim arRow As DataRow = Nothing
                With aCommand
                    Using aRdr As SqlDataReader = .ExecuteReader
                        Do While aRdr.Read
                            'new cust, if current row is blank skip the row
                            If Not StrComp(CustName, CType(aRdr.Item(0), String), CompareMethod.Text) = 0 Then
                                If arRow IsNot Nothing Then
                                    ' Only the total is tested. A customer with +100 in the first
                                    ' bucket and -100 in the last has a total of zero and is
                                    ' removed.
                                    If arRow.Item(2) = 0D Then
                                        myDataSet.tblAged.Rows.Remove(arRow)
                                    End If
                                End If
                                ' Column 0 holds the company name and column 1 the customer.
                                ' Column 2 is the total, and columns 3 to 6 are the buckets,
                                ' zeroed so the += below starts from 0.
                                arRow = myDataSet.tblAged.Rows.Add()
                                arRow.Item(0) = aCoName
                                arRow.Item(1) = CType(aRdr.Item(0), String)
                                For ii As Integer = 2 To 6
                                    arRow(ii) = 0D
                                Next
                            End If
                            CustName = CType(aRdr.Item(0), String)
                            Dim aDate As Date = CType(aRdr.Item(1), Date)
                            arRow.Item(2) += CType(aRdr.Item(2), Decimal)
                            ' Age is measured in whole days from the journal date to the as-at
                            ' date. With 30/60/90, a 30-day-old line goes to column 3, 45 days to
                            ' column 4, 90 days to column 5 and 91 days to column 6.
                            Dim DiffDays As Long = DateDiff(DateInterval.Day, aDate, OptionsForm.dtpAsAt.Value)

                            If DiffDays <= (PdDays) Then
                                arRow.Item(3) += CType(aRdr.Item(2), Decimal)
                            ElseIf DiffDays <= (Pd2Days) Then
                                arRow.Item(4) += CType(aRdr.Item(2), Decimal)
                            ElseIf DiffDays <= (Pd3Days) Then
                                arRow.Item(5) += CType(aRdr.Item(2), Decimal)
                            Else
                                arRow.Item(6) += CType(aRdr.Item(2), Decimal)
                            End If

                        Loop
                        aRdr.Close()
                    End Using
                End With

                'the last customer of the company, if blank skip the row
                If arRow IsNot Nothing Then
                    If arRow.Item(2) = 0D Then
                        myDataSet.tblAged.Rows.Remove(arRow)
                    End If
                End If
            Next

            ' When no rows remain across all companies, the catch below shows this message and
            ' reopens the options dialog.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If

            ' The relative path resolves against the process's current directory.
            Dim FI As New System.IO.FileInfo("arAgedAnalysis.rdlx")
            Dim PRDoc As New GrapeCity.ActiveReports.PageReport(FI)
            ' Assigning the WithEvents field hooks up aReport_LocateDataSource before the viewer
            ' runs the report.
            aReport = New GrapeCity.ActiveReports.Document.PageDocument(PRDoc)

            Dim parameterValueObj As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            parameterValueObj.Value = PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(parameterValueObj)

            Dim parameterValueObj4 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            parameterValueObj4.Value = OptionsForm.dtpAsAt.Value
            aReport.Parameters("AsAt").Values.Add(parameterValueObj4)

            Dim parameterValueObj5 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ' With 30/60/90 the labels read "31 - 60", "61 - 90" and "91+". The first bucket gets
            ' no label parameter.
            parameterValueObj5.Value = CStr(PdDays + 1) & " - " & CStr(Pd2Days)
            aReport.Parameters("Period2Name").Values.Add(parameterValueObj5)

            Dim parameterValueObj6 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            parameterValueObj6.Value = CStr(Pd2Days + 1) & " - " & CStr(Pd3Days)
            aReport.Parameters("Period3Name").Values.Add(parameterValueObj6)

            Dim parameterValueObj7 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            parameterValueObj7.Value = CStr(Pd3Days + 1) & "+"
            aReport.Parameters("Period4Name").Values.Add(parameterValueObj7)

            Dim parameterValueObj3 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            parameterValueObj3.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(parameterValueObj3)

            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.btnRedo.PerformClick()

        Finally
            Try
                ' State 0 is Closed. Errors raised while closing are swallowed so they cannot hide
                ' the original outcome.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Hands the report the tblAged table built by the most recent RefreshForm.
    ''' </summary>
    Private Sub aReport_LocateDataSource(ByVal sender As Object, ByVal args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource
        args.Data = myDataSet.Tables("tblAged")
    End Sub

#Region "Export / Email Buttons"
    ''' <summary>
    ''' The email handlers pass True and the export handlers pass False. The title joins the current
    ''' company name with the form's caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "")

    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "")

    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "")

    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "")

    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "")

    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "")

    End Sub
#End Region

End Class
