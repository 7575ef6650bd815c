' Two click handlers email data about the selected vendor to that vendor's stored address: one
' attaches a PDF and the other an Excel workbook. Each one checks that a vendor is selected, looks
' up the address by vendor name, and asks whether to send all tabs or only the current one. It
' then writes the chosen grids to a fixed file name in the Internet cache folder and passes that
' path to clEmail.SendMail. Both share the form's connection cn, which is opened before the lookup
' and closed in a Finally. While the export runs, both set fgContacts.Tag to "Export".
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Forms

Namespace NorreLio.PalladiumEnterprise
'Handle Vendor related email functions
Partial Public Class frmBrowserAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a PDF from the chosen grids with clFlexPdfCreator, saves it as VendInfo.pdf in the
    ''' Internet cache folder, and mails it. Answering Cancel writes nothing and sends nothing.
    ''' </summary>
    Private Sub adobeMail_Click(sender As Object, e As EventArgs) Handles adobeMail.Click
        Dim sMailAddress As String
        Dim email As clEmail
        Dim sReportTile As String

        Try
            ' An empty vendor box is thrown and caught at once so the message goes through the
            ' shared ErrorDialog. The handler then leaves before opening the connection or showing
            ' any prompt.
            If Len(txtVendNumber.Text) = 0 Then Throw New InvalidUserOperationException("Please select a " & mSystemVariables.PL_NameVendors & " to continue.")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        email = New clEmail
        sReportTile = mSystemVariables.PL_NameVendors & " Enquiries "

        ' The connection is opened only if it is not already open. The matching close is in the
        ' Finally of the Try that follows the address lookup.
        If cn.State <> ConnectionState.Open Then cn.Open()
        Try
            ' The vendor box text is matched against strVendName through a parameter, so the text
            ' is never spliced into the SQL.
            Dim addressCmd As New SqlClient.SqlCommand("SELECT strEmail FROM tblVendors WHERE strVendName = @SQVendID", cn)
            addressCmd.Parameters.AddWithValue("@SQVendID", txtVendNumber.Text)
            ' ExecuteScalar returns an Object that is converted to String here. If no row matches,
            ' the result is Nothing. A NULL strEmail fails the conversion and lands in the Catch,
            ' which gives an empty string. In every case the handler carries on and still calls
            ' SendMail with that address.
            sMailAddress = addressCmd.ExecuteScalar()
        Catch ex As Exception
            sMailAddress = ""
        End Try
        Try
            Dim dtCompany As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)

            ' Any VendInfo.xls left from an earlier Excel export is deleted before the PDF is
            ' built.
            If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls") Then
                IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls")
            End If


            ' Marks the contacts grid as being exported. It is set back to Nothing after the
            ' export, and also before the Trends early exit, because that exit skips the later
            ' reset.
            fgContacts.Tag = "Export"

            ' Yes exports every grid, No exports only the selected tab, and Cancel skips both
            ' branches and the SendMail call.
            Dim result As DialogResult = MessageBox.Show("Would you like to email all the tabs (Yes) or only the current tab (No)?", "Email", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                ' RefreshData(True) is called only on the all-tabs path, before the grids are
                ' collected.
                RefreshData(True)
                ' Bound 7 gives eight slots, 0 to 7, filled below in this order. The item pricing
                ' grid and the Trends chart are not among them.
                Dim grids(7) As C1.Win.C1FlexGrid.C1FlexGrid
                sReportTile = sReportTile & "(ALL)"

                grids(0) = fgVendorInfo
                grids(1) = fgContacts
                grids(2) = fgAgeAnalisis
                grids(3) = fgcQuotes.Grid
                grids(4) = fgcOrders.Grid
                grids(5) = fgTransactions
                grids(6) = fgcPurchases.Grid
                grids(7) = fgNotes

                ' Every branch saves to the same VendInfo.pdf path, and that path is the one
                ' attached at the end.
                Dim creator = New clFlexPdfCreator(grids)
                creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
            ElseIf result = DialogResult.No Then
                ' Each Case value is computed with IndexOf at run time, so the match follows the
                ' tabs' actual order in the control rather than fixed numbers. If no case matches,
                ' nothing is written and the title gets no suffix, but SendMail is still called
                ' with the PDF path.
                Select Case tcVendorBrowser.SelectedIndex
                    Case tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)
                        ' For example, if PL_NameVendors is "Suppliers" and this tab's caption is
                        ' "Details", the title becomes "Suppliers Enquiries (Details)". The space
                        ' before the bracket comes from the trailing space in " Enquiries ".
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgVendorInfo
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                    Case tcVendorBrowser.TabPages.IndexOf(tpContacts)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpContacts)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgContacts
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                    Case tcVendorBrowser.TabPages.IndexOf(tpItemPricing)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpItemPricing)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgItemPricing
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                    Case tcVendorBrowser.TabPages.IndexOf(tpAccountAge)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpAccountAge)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgAgeAnalisis
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                    Case tcVendorBrowser.TabPages.IndexOf(tpQuotes)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpQuotes)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgcQuotes.Grid
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                    Case tcVendorBrowser.TabPages.IndexOf(tpOrders)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpOrders)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgcOrders.Grid
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                    Case tcVendorBrowser.TabPages.IndexOf(tpTransactions)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTransactions)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgTransactions
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                    Case tcVendorBrowser.TabPages.IndexOf(tpPurchases)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpPurchases)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgcPurchases.Grid
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                    ' The Trends tab holds a chart, not a grid, so the PDF path refuses it. Exit
                    ' Sub still runs the Finally below, which closes the connection.
                    Case tcVendorBrowser.TabPages.IndexOf(tpTrends)
                        MessageBox.Show("Trends cannot be Emailed (Adobe).", "Email", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        fgContacts.Tag = Nothing
                        Exit Sub
                    Case tcVendorBrowser.TabPages.IndexOf(tpNotes)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpNotes)).Text & ")"

                        Dim grids(0) As C1.Win.C1FlexGrid.C1FlexGrid
                        grids(0) = fgNotes
                        Dim creator = New clFlexPdfCreator(grids)
                        creator.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf")
                End Select
            End If

            ' Cleared before mailing on both the Yes and No paths.
            fgContacts.Tag = Nothing
            If result <> DialogResult.Cancel Then
                ' The subject reads "Mail from: <company> - <title>", the body is empty, and the
                ' PDF is passed as the attachment path.
                email.SendMail(sMailAddress, "Mail from: " & mSysVariables.PL_CurrentCompanyName & " - " & sReportTile, "", Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.pdf", Nothing, Nothing, False)
            End If

        Finally
            Try
                ' Errors while closing are swallowed, so a failed close neither surfaces nor
                ' replaces an exception already leaving the Try.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Builds VendInfo.xls in the Internet cache folder and mails it. Each exported grid becomes a
    ''' sheet named after its tab caption, and the all-tabs path also adds the Trends chart as an
    ''' image sheet.
    ''' </summary>
    Private Sub excelMail_Click(sender As Object, e As EventArgs) Handles excelMail.Click
        Dim sMailAddress As String
        Dim email As clEmail
        Dim sReportTile As String

        Try
            If Len(txtVendNumber.Text) = 0 Then Throw New InvalidUserOperationException("Please select a " & mSystemVariables.PL_NameVendors & " to continue.")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        email = New clEmail
        sReportTile = mSystemVariables.PL_NameVendors & " Enquiries "

        If cn.State <> ConnectionState.Open Then cn.Open()
        Try
            Dim addressCmd As New SqlClient.SqlCommand("SELECT strEmail FROM tblVendors WHERE strVendName = @SQVendID", cn)
            addressCmd.Parameters.AddWithValue("@SQVendID", txtVendNumber.Text)
            sMailAddress = addressCmd.ExecuteScalar()
        Catch ex As Exception
            sMailAddress = ""
        End Try
        Try
            Dim dtCompany As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)

            ' Repeated SaveExcel calls on one path with different sheet names build a single
            ' multi-sheet workbook. Deleting first keeps sheets from a previous run out of the new
            ' file.
            If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls") Then
                IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls")
            End If


            fgContacts.Tag = "Export"

            Dim result As DialogResult = MessageBox.Show("Would you like to email all the tabs (Yes) or only the current tab (No)?", "Email", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                RefreshData(True)
                sReportTile = sReportTile & "(ALL)"

                ' The sheet name is the tab's caption, so renaming a tab changes the sheet name.
                ' The Trends step below relies on that caption to find its sheet again.
                fgVendorInfo.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                fgContacts.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpContacts)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                fgItemPricing.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpItemPricing)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                fgAgeAnalisis.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpAccountAge)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                fgcQuotes.Grid.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpQuotes)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                fgcOrders.Grid.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpOrders)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                fgTransactions.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTransactions)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                fgcPurchases.Grid.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpPurchases)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

                ' Once the first eight grids are on disk, the file is loaded into the C1XLBook1
                ' component. A sheet named after the Trends tab is added, the chart image is
                ' placed in its first cell, and the book is saved back over the same path.
                C1XLBook1.Load(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls")
                C1XLBook1.Sheets.Add(tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text)
                ' The chart is rendered at the size of the whole form, not at the size of the
                ' chart control.
                C1XLBook1.Sheets(tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text).Item(0, 0).Value = C1Chart1.GetImage(Me.Size)
                C1XLBook1.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls")

                ' The notes grid is written only after the book has been saved back, so its sheet
                ' is added to a file that already holds the Trends sheet.
                fgNotes.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpNotes)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            ElseIf result = DialogResult.No Then
                ' Same run-time IndexOf matching as the PDF handler. Here the Trends tab is
                ' supported instead of refused.
                Select Case tcVendorBrowser.SelectedIndex
                    Case tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)).Text & ")"
                        fgVendorInfo.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    Case tcVendorBrowser.TabPages.IndexOf(tpContacts)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpContacts)).Text & ")"
                        fgContacts.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpContacts)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    Case tcVendorBrowser.TabPages.IndexOf(tpItemPricing)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpItemPricing)).Text & ")"
                        fgItemPricing.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpItemPricing)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    Case tcVendorBrowser.TabPages.IndexOf(tpAccountAge)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpAccountAge)).Text & ")"
                        fgAgeAnalisis.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpAccountAge)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    Case tcVendorBrowser.TabPages.IndexOf(tpQuotes)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpQuotes)).Text & ")"
                        fgcQuotes.Grid.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpQuotes)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    Case tcVendorBrowser.TabPages.IndexOf(tpOrders)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpOrders)).Text & ")"
                        fgcOrders.Grid.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpOrders)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    Case tcVendorBrowser.TabPages.IndexOf(tpTransactions)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTransactions)).Text & ")"
                        fgTransactions.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTransactions)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    Case tcVendorBrowser.TabPages.IndexOf(tpPurchases)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpPurchases)).Text & ")"
                        fgcPurchases.Grid.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpPurchases)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                    Case tcVendorBrowser.TabPages.IndexOf(tpTrends)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text & ")"
                        ' C1XLBook1 is a form-level component and keeps whatever an earlier
                        ' all-tabs export loaded into it. Its sheets are cleared so the saved file
                        ' holds only the Trends sheet.
                        C1XLBook1.Sheets.Clear()
                        C1XLBook1.Sheets.Add(tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text)
                        ' The image goes in cell (0, 0) of the sheet just added, which is looked
                        ' up by the same tab caption.
                        C1XLBook1.Sheets(tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text).Item(0, 0).Value = C1Chart1.GetImage(Me.Size)
                        ' Saving the book writes VendInfo.xls directly, with no grid export before
                        ' it.
                        C1XLBook1.Save(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls")
                    Case tcVendorBrowser.TabPages.IndexOf(tpNotes)
                        sReportTile = sReportTile & "(" & tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpNotes)).Text & ")"
                        fgNotes.SaveExcel(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpNotes)).Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
                End Select
            End If

            ' Cleared before mailing, as in the PDF handler. This handler has no early exit that
            ' skips the reset.
            fgContacts.Tag = Nothing
            If result <> DialogResult.Cancel Then
                ' Same subject format and arguments as the PDF handler, but the attachment is
                ' VendInfo.xls.
                email.SendMail(sMailAddress, "Mail from: " & mSysVariables.PL_CurrentCompanyName & " - " & sReportTile, "", Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfo.xls", Nothing, Nothing, False)
            End If
        Finally
            Try
                ' The close is wrapped so any error it raises is ignored, as in the PDF handler.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub


End Class
End Namespace
