' Builds a sales matrix report of quote, order and invoice lines per project and part, up to a
' chosen date, shows it in a report viewer, and offers export and email actions. Loading the form
' clicks btnRedo, which shows a frmRptPrjMatrixSet options dialog. On OK the dialog is kept in
' OptionsForm and RefreshForm runs one query per selected project, folds the reader rows into a
' dsProjSalesMatrix table, derives shortfall and excess columns, and loads an arProjSalesMatrix
' into Viewer1. RefreshForm and btnRedo_Click call each other: a missing OptionsForm, or any
' failure during the build, sends the user back to the options dialog. The shared connection in
' mSystemVariables is opened for the build and closed in its Finally block.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjSalesMatrix

    ''' <summary>
    ''' Holds the options dialog once it has been accepted, so later Redo clicks reopen the same
    ''' instance with its earlier choices. It stays Nothing until then, and RefreshForm reads that
    ''' as no options chosen yet.
    ''' </summary>
    Private OptionsForm As frmRptPrjMatrixSet
    ''' <summary>
    ''' A new report object is created on every refresh and handed to Viewer1.
    ''' </summary>
    Private aReport As arProjSalesMatrix

    Private Sub frmRptPrjSalesMatrix_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' Any exception while disposing the viewer and forcing a collection is swallowed, so
            ' closing the form is never blocked.
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' The main form is restored first, because BringToFront alone does not un-minimize a
        ' window.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim frmOptions As frmRptPrjMatrixSet

        ' The stored dialog is reused when there is one, so the user sees their previous project
        ' selection and as-at date.
        If OptionsForm Is Nothing Then
            frmOptions = New frmRptPrjMatrixSet()
        Else
            frmOptions = OptionsForm
        End If

        If Not frmOptions.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes when options were never accepted or the viewer has no
            ' pages, so the user is not left with an empty viewer. Otherwise the previous report
            ' stays on screen.
            If OptionsForm Is Nothing Or (Viewer1.Document.Pages.Count = 0) Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception

            End Try

            ' The dialog is stored only after OK, which is what makes RefreshForm's Nothing check
            ' mean "never accepted".
            OptionsForm = frmOptions

            Me.RefreshForm()


        End If
    End Sub

    Private Sub frmRptPrjSalesMatrix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opening the form goes straight to the options dialog rather than showing an empty
        ' viewer.
        btnRedo.PerformClick()
    End Sub

    Sub RefreshForm()

        ' Without accepted options there is nothing to query, so the dialog is shown instead. An
        ' OK there calls back into RefreshForm.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            aReport = New arProjSalesMatrix

            Dim dsProjSalesMatrix As New dsProjSalesMatrix

            ' One query runs per selected project. Rows for all projects accumulate in the same
            ' table, and the SubItems(1) text is copied onto each row.
            For Each objItem As ListViewItem In OptionsForm.lvwNames.SelectedItems

                ' Sequence 1 adds tblOrderDoc lines with intDocType 2 to tblOrderDocQ lines,
                ' combined per part by the outer GROUP BY. Sequence 2 is tblOrderDoc lines with
                ' intDocType 1, and sequence 3 is invoice lines. Each branch keeps only lines
                ' linked to the project through its Prj table, joined on document id and line
                ' number, with a journal date on or before the as-at date. The final ORDER BY
                ' strPartNumber keeps every sequence of a part adjacent, which the fold loop below
                ' relies on.
                Dim cmd As New SqlClient.SqlCommand("SELECT Z.SeqNo, Z.strPartNumber, Z.strPartDesc, ISNULL(SUM(Z.decQty),0), ISNULL(SUM(Z.decLineTotExc),0) " & _
                                                    "FROM (" & _
                                                    "SELECT 1 AS SeqNo,tblOrderDocDT.strPartNumber, tblOrderDocDT.strPartDesc, ISNULL(SUM(tblOrderDocDT.decQty),0) AS decQty, ISNULL(SUM(tblOrderDocDT.decLineTotExc),0) AS decLineTotExc " & _
                                                    "FROM tblOrderDoc " & _
                                                    "INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                                                    "INNER JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " & _
                                                    "WHERE (tblOrderDoc.dteJournalDate <= @SQAsAt) " & _
                                                    "AND (tblOrderDocDTPrj.strProjNumber = @SQProjNum) " & _
                                                    "AND (tblOrderDoc.intDocType = 2) " & _
                                                    "GROUP BY tblOrderDocDT.strPartNumber,strPartDesc " & _
                                                    "UNION ALL " & _
                                                    "SELECT 1 AS SeqNo,tblOrderDocQDT.strPartNumber, tblOrderDocQDT.strPartDesc, ISNULL(SUM(tblOrderDocQDT.decQty),0) AS decQty, ISNULL(SUM(tblOrderDocQDT.decLineTotExc),0) AS decLineTotExc " & _
                                                    "FROM tblOrderDocQ " & _
                                                    "INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID " & _
                                                    "INNER JOIN tblOrderDocQDTPrj ON tblOrderDocQDT.strOrdDocID = tblOrderDocQDTPrj.strOrdDocID AND tblOrderDocQDT.intLineNo = tblOrderDocQDTPrj.intLineNo " & _
                                                    "WHERE (tblOrderDocQ.dteJournalDate <= @SQAsAt) " & _
                                                    "AND (tblOrderDocQDTPrj.strProjNumber = @SQProjNum) " & _
                                                    "GROUP BY strPartNumber,strPartDesc" & _
                                                    ") Z " & _
                                                    "GROUP BY Z.SeqNo, Z.strPartNumber, Z.strPartDesc " & _
                                                    "UNION ALL " & _
                                                    "SELECT 2 AS SeqNo,tblOrderDocDT.strPartNumber, tblOrderDocDT.strPartDesc, ISNULL(SUM(tblOrderDocDT.decQty),0) AS decQty, ISNULL(SUM(tblOrderDocDT.decLineTotExc),0) AS decLineTotExc " & _
                                                    "FROM tblOrderDoc " & _
                                                    "INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                                                    "INNER JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " & _
                                                    "WHERE (tblOrderDoc.dteJournalDate <= @SQAsAt) " & _
                                                    "AND (tblOrderDocDTPrj.strProjNumber = @SQProjNum) " & _
                                                    "AND (tblOrderDoc.intDocType = 1) " & _
                                                    "GROUP BY strPartNumber,strPartDesc " & _
                                                    "UNION ALL " & _
                                                    "SELECT 3 AS SeqNo,tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, ISNULL(SUM(tblInvoiceDocDT.decQty),0) AS decQty, ISNULL(SUM(tblInvoiceDocDT.decLineTotExc),0) AS decLineTotExc " & _
                                                    "FROM tblInvoiceDoc " & _
                                                    "INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                                                    "INNER JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " & _
                                                    "WHERE (tblInvoiceDoc.dteJournalDate <= @SQAsAt) " & _
                                                    "AND (tblInvoiceDocDTPrj.strProjNumber = @SQProjNum) " & _
                                                    "GROUP BY strPartNumber,strPartDesc " & _
                                                    "ORDER BY strPartNumber" _
                                                    , mSystemVariables.cn) With {.CommandTimeout = mSystemVariables.PL_ReportTimeout}
                cmd.Parameters.AddWithValue("@SQProjNum", objItem.Text)
                cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)

                Dim drNewRow As DataRow
                Dim tmpPartNum As String = ""
                Dim intSeqNo As Integer
                Dim drCurMatrix As DataRow = Nothing

                Using idr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    Do While idr.Read
                        ' A new matrix row starts when the part number changes, compared
                        ' case-insensitively. Grouping is by number and description, so a part
                        ' with two descriptions yields two reader rows that fall into one matrix
                        ' row keeping the first description. drCurMatrix is reset for each
                        ' project, so projects never share a row.
                        If drCurMatrix Is Nothing OrElse StrComp(tmpPartNum, CStr(idr.Item(1)), vbTextCompare) <> 0 Then
                            tmpPartNum = CType(idr.Item(1), String)
                            drNewRow = dsProjSalesMatrix.tblMatrix.Rows.Add
                            'write new row.
                            drNewRow.Item(0) = objItem.Text
                            drNewRow.Item(1) = objItem.SubItems(1).Text
                            ' Strips ASCII control characters 0x00–0x1F and 0x7F from the part
                            ' number and description before they reach the report.
                            drNewRow.Item(2) = System.Text.RegularExpressions.Regex.Replace(CStr(idr.Item(1)), "[\x00-\x1F\x7F]", "")
                            drNewRow.Item(3) = System.Text.RegularExpressions.Regex.Replace(CStr(idr.Item(2)), "[\x00-\x1F\x7F]", "")
                            ' All numeric columns start at zero so the += below works, and a part
                            ' missing from a sequence shows 0 there.
                            drNewRow.Item(4) = 0D 'quote qty
                            drNewRow.Item(5) = 0D 'quote value
                            drNewRow.Item(6) = 0D 'order qty
                            drNewRow.Item(7) = 0D 'order value
                            drNewRow.Item(8) = 0D 'invoice qty
                            drNewRow.Item(9) = 0D 'invoice value
                            drNewRow.Item(10) = 0D
                            drNewRow.Item(11) = 0D
                            drNewRow.Item(12) = 0D
                            drNewRow.Item(13) = 0D
                            drCurMatrix = drNewRow
                        End If

                        ' The sequence number from the query selects which pair of columns
                        ' receives this reader row's quantity and value.
                        intSeqNo = CType(idr.Item(0), Integer)

                        With drCurMatrix
                            Select Case intSeqNo
                                Case 1  'Quote
                                    ' The values are added rather than assigned because one part
                                    ' can arrive more than once for a sequence, for example with
                                    ' differing descriptions.
                                    .Item(4) += CType(idr.Item(3), Decimal)
                                    .Item(5) += CType(idr.Item(4), Decimal)

                                Case 2  'Order
                                    .Item(6) += CType(idr.Item(3), Decimal)
                                    .Item(7) += CType(idr.Item(4), Decimal)

                                Case 3  'Invoice
                                    .Item(8) += CType(idr.Item(3), Decimal)
                                    .Item(9) += CType(idr.Item(4), Decimal)
                            End Select
                        End With
                    Loop
                    idr.Close()
                End Using

            Next

            Dim decToSatisfyValue As Decimal
            Dim decToSatisfyQty As Decimal
            Dim decOverSatisfiedValue As Decimal
            Dim decOverSatisfiedQty As Decimal

            For Each dr As DataRow In dsProjSalesMatrix.tblMatrix.Rows
                ' Columns 10 and 11 get column 4 minus 8 and column 5 minus 9, floored at zero;
                ' columns 12 and 13 get the reverse. For example, column 4 = 10 and column 8 = 4
                ' gives column 10 = 6 and column 12 = 0, while column 8 = 12 gives column 10 = 0
                ' and column 12 = 2. When the inputs are equal, both columns are 0.
                decToSatisfyValue = CDec(dr.Item(4)) - CDec(dr.Item(8))
                decToSatisfyQty = CDec(dr.Item(5)) - CDec(dr.Item(9))
                If decToSatisfyValue < 0 Then decToSatisfyValue = 0
                If decToSatisfyQty < 0 Then decToSatisfyQty = 0
                dr.Item(10) = decToSatisfyValue
                dr.Item(11) = decToSatisfyQty

                decOverSatisfiedValue = CDec(dr.Item(8)) - CDec(dr.Item(4))
                decOverSatisfiedQty = CDec(dr.Item(9)) - CDec(dr.Item(5))
                If decOverSatisfiedValue < 0 Then decOverSatisfiedValue = 0
                If decOverSatisfiedQty < 0 Then decOverSatisfiedQty = 0
                dr.Item(12) = decOverSatisfiedValue
                dr.Item(13) = decOverSatisfiedQty

            Next

            ' An empty result is raised as an exception, so the Catch below shows it and reopens
            ' the options dialog.
            If dsProjSalesMatrix.Tables(0).Rows.Count = 0 Then

                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            End If

            ' The locally built dataset is merged into the report's own dataset, which is what the
            ' report binds to.
            aReport.DsProjSalesMatrix1.Merge(dsProjSalesMatrix)
            aReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            ' The as-at date is shown on the report as converted to a string.
            aReport.asat.Value = CType(OptionsForm.dtpAsAt.Value, String)
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' After the error is shown, the options dialog reopens. Cancelling it while the viewer
            ' has no pages closes the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally

            Try
                ' The shared connection is closed after every build, whether it succeeded or
                ' failed, and errors while closing are ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()

            Catch

            End Try

        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email items pass True as the third argument, while the matching export items pass
        ' False. Each item titles the output with the company name and the form caption.
        clExportReports.arSectionExportToPDF(Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the email PDF item apart from the third argument, which is False here.
        clExportReports.arSectionExportToPDF(Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
