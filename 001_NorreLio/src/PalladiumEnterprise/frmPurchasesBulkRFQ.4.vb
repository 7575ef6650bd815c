' Prints or emails the current bulk request-for-quote document and handles some smaller form
' actions: picking stored attachments, checking the copy count, showing who entered the document,
' and inserting or deleting grid rows. The print and email handlers both record the document first
' through FileRecord if blnPosted is False. They then load the report template named by
' clFormsSets, fill it from uFillData, and set its company parameters from the first tblCompany
' row. Each action opens the shared connection cn and closes it in its Finally block. txtDocNumber
' is the key for every query, the exported PDF name and the attachment lookup.
Imports Palladium
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings
Imports System.IO

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by three menu and button items. After the report prints, it sets bitPrinted on the
    ''' document row.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click, mnuFilePrint.Click
        ' Stops a second click from starting another print while FileRecord from an earlier click
        ' is still running.
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then
            Exit Sub
        End If

        'Record if not already recorded
        If blnPosted = False Then

            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    Exit Sub
                End If
                ' The flags are set before FileRecord runs, so a re-entrant click meets the guard
                ' above. The Finally block clears them whether recording succeeds, fails or
                ' throws.
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Me.Cursor = Cursors.WaitCursor
                FileRecord()
            Catch
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            ' The empty Catch hides any failure in FileRecord, so blnPosted is checked again.
            ' Printing goes on only if recording actually posted the document.
            If blnPosted = False Then Exit Sub

        End If

        ' Declared outside the Try so the Finally block can close it after any failure.
        Dim rptDoc As ReportDocument = Nothing

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim clF As New clFormsSets
            Dim strReport As String = clF.RFQ

            Dim dsPurchRFQ As dsPurchBulkRFQ

            rptDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' OpenReportByTempCopy loads a temporary copy of the template file instead of opening
            ' the file itself.
            rptDoc.Load(strReport, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

            ' Called without a vendor argument, unlike the email path, which passes each selected
            ' vendor.
            dsPurchRFQ = uFillData(mSysVariables.PL_LogoAPBulkRFQs)
            ' An empty first table raises NoDataFoundException. The outer Catch shows it, so
            ' nothing prints and bitPrinted stays unchanged.
            If dsPurchRFQ.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
                rptDoc.SetDataSource(dsPurchRFQ)

                ' Every parameter below is read by column position, so it depends on the column
                ' order of tblCompany. Ordinal 6 is skipped: CoPostal takes ordinal 5 and CoPhone1
                ' takes ordinal 7.
                Dim cmd As SqlCommand = New SqlCommand("SELECT * FROM tblCompany", cn)

                Using reader As SqlDataReader = cmd.ExecuteReader()
                    If reader.HasRows = False Then
                        Throw New NoDataFoundException("Company Info is Missing.")
                    End If

                    ' Only the first company row is read.
                    reader.Read()

                    ' Only CoName is wrapped this way, so a null or missing CoName is ignored. A
                    ' failure on any later parameter ends the whole print through the outer Catch.
                    Try
                        Dim CurrentValue As New ParameterValues
                        CurrentValue.AddValue(CStr(reader(0)))
                        rptDoc.ParameterFields("CoName").CurrentValues = CurrentValue
                    Catch
                    End Try

                    Dim Value1 As New ParameterValues
                    Value1.AddValue(CStr(reader(1)))
                    rptDoc.ParameterFields("CoAddress1").CurrentValues = Value1

                    Dim Value2 As New ParameterValues
                    Value2.AddValue(CStr(reader(2)))
                    rptDoc.ParameterFields("CoAddress2").CurrentValues = Value2

                    Dim Value3 As New ParameterValues
                    Value3.AddValue(CStr(reader(3)))
                    rptDoc.ParameterFields("CoCity").CurrentValues = Value3

                    Dim Value4 As New ParameterValues
                    Value4.AddValue(CStr(reader(4)))
                    rptDoc.ParameterFields("CoProvince").CurrentValues = Value4

                    Dim Value5 As New ParameterValues
                    Value5.AddValue(CStr(reader(5)))
                    rptDoc.ParameterFields("CoPostal").CurrentValues = Value5

                    Dim Value6 As New ParameterValues
                    Value6.AddValue(CStr(reader(7)))
                    rptDoc.ParameterFields("CoPhone1").CurrentValues = Value6

                    Dim Value7 As New ParameterValues
                    Value7.AddValue(CStr(reader(8)))
                    rptDoc.ParameterFields("CoPhone2").CurrentValues = Value7

                    Dim Value8 As New ParameterValues
                    Value8.AddValue(CStr(reader(9)))
                    rptDoc.ParameterFields("CoFax").CurrentValues = Value8

                    Dim Value9 As New ParameterValues
                    Value9.AddValue(CStr(reader(10)))
                    rptDoc.ParameterFields("CoEmail").CurrentValues = Value9

                    Dim Value10 As New ParameterValues
                    Value10.AddValue(CStr(reader(11)))
                    rptDoc.ParameterFields("CoCK").CurrentValues = Value10

                    Dim Value11 As New ParameterValues
                    Value11.AddValue(CStr(reader(12)))
                    rptDoc.ParameterFields("CoVAT").CurrentValues = Value11

                    reader.Close()
                End Using

                ' The report's own printer is kept unless a printer name is configured. A name the
                ' engine rejects becomes InvalidPrinterException, which carries that name.
                If Len(clF.PrinterRFQ) > 0 Then
                    Try
                        rptDoc.PrintOptions.PrinterName = clF.PrinterRFQ
                    Catch ex As Exception
                        Throw New InvalidPrinterException(clF.PrinterRFQ)
                    End Try
                End If

                Dim intPrintCopies As Integer
                ' Relies on implicit string-to-Integer conversion. txtNoCopies_Leave and
                ' txtNoCopies_KeyPress keep the text to digits with a value of at least 1.
                intPrintCopies = txtNoCopies.Text

                ' Prints collated. A start page and end page of 0 mean the whole report is
                ' printed.
                rptDoc.PrintToPrinter(intPrintCopies, True, 0, 0)

                ' Closes the report and forces a collection straight after printing. Errors here
                ' are ignored so they cannot stop the printed flag from being written.
                Try
                    If rptDoc IsNot Nothing Then
                        rptDoc.Close()
                    End If

                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

                'Write to database
                Try
                    Dim SQLCmd7 As SqlCommand

                    ' Runs only when PrintToPrinter returned without throwing. A failed update is
                    ' ignored silently.
                    SQLCmd7 = New SqlCommand("UPDATE tblOrderDocRFQ SET bitPrinted = 1 WHERE strOrdRFQDocID = @SQDocNumber", cn)
                    SQLCmd7.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    SQLCmd7.ExecuteNonQuery()

                Catch
                End Try

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Runs on every path, including an early exception, so cn is not left open between
                ' actions. Closing rptDoc a second time is harmless inside this Try.
                If cn.State <> ConnectionState.Closed Then cn.Close()
                If rptDoc IsNot Nothing Then rptDoc.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same recording step as printing. It then sends one email per vendor selected in the setup
    ''' dialog and sets bitEmailed once all sends finish.
    ''' </summary>
    Private Sub mnuFileEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmnuEmail.Click, mnuFileEmail.Click
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then
            Exit Sub
        End If

        'Record if not already recorded
        If blnPosted = False Then

            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    Exit Sub
                End If
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Me.Cursor = Cursors.WaitCursor
                FileRecord()

            Catch
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            If blnPosted = False Then Exit Sub


        End If


        Dim rptDoc As ReportDocument = Nothing

        Try

            ' The setup dialog gets the document number. Any result other than OK leaves through
            ' the Else branch before the connection is opened.
            Dim frmSetup As New frmPurchasesBulkRFQSetup(txtDocNumber.Text)
            If frmSetup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' OptionsForm keeps the dialog so its vendor list can be read after it closes. It
                ' is closed once the loop ends.
                OptionsForm = frmSetup

                If cn.State <> ConnectionState.Open Then cn.Open()

                'Send emails
                With OptionsForm
                    ' Each selected vendor gets its own report load, data fill, PDF export and
                    ' email. rptDoc is replaced on every pass.
                    For Each item As ListViewItem In .lvwVendors.SelectedItems

                        Dim mClass As New clEmail

                        Dim clF As New clFormsSets
                        Dim strReport As String = clF.RFQ

                        Dim dsPurchRFQ As dsPurchBulkRFQ

                        rptDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                        rptDoc.Load(strReport, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                        ' Passes True and the vendor item's text, so the data set holds this
                        ' vendor's rows only.
                        dsPurchRFQ = uFillData(mSysVariables.PL_LogoAPBulkRFQs, True, item.Text)
                        If dsPurchRFQ.Tables(0).Rows.Count = 0 Then
                            ' A vendor with no rows throws here. The loop stops, and any vendors
                            ' still to come get no email and bitEmailed is not set.
                            Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                        Else
                            rptDoc.SetDataSource(dsPurchRFQ)

                            Dim cmd As SqlCommand = New SqlCommand("SELECT * FROM tblCompany", cn)

                            Using reader As SqlDataReader = cmd.ExecuteReader()
                                If reader.HasRows = False Then
                                    Throw New NoDataFoundException("Company Info is Missing.")
                                End If

                                reader.Read()

                                Try
                                    Dim CurrentValue As New ParameterValues
                                    CurrentValue.AddValue(CStr(reader(0)))
                                    rptDoc.ParameterFields("CoName").CurrentValues = CurrentValue
                                Catch
                                End Try

                                Dim Value1 As New ParameterValues
                                Value1.AddValue(CStr(reader(1)))
                                rptDoc.ParameterFields("CoAddress1").CurrentValues = Value1

                                Dim Value2 As New ParameterValues
                                Value2.AddValue(CStr(reader(2)))
                                rptDoc.ParameterFields("CoAddress2").CurrentValues = Value2

                                Dim Value3 As New ParameterValues
                                Value3.AddValue(CStr(reader(3)))
                                rptDoc.ParameterFields("CoCity").CurrentValues = Value3

                                Dim Value4 As New ParameterValues
                                Value4.AddValue(CStr(reader(4)))
                                rptDoc.ParameterFields("CoProvince").CurrentValues = Value4

                                Dim Value5 As New ParameterValues
                                Value5.AddValue(CStr(reader(5)))
                                rptDoc.ParameterFields("CoPostal").CurrentValues = Value5

                                Dim Value6 As New ParameterValues
                                Value6.AddValue(CStr(reader(7)))
                                rptDoc.ParameterFields("CoPhone1").CurrentValues = Value6

                                Dim Value7 As New ParameterValues
                                Value7.AddValue(CStr(reader(8)))
                                rptDoc.ParameterFields("CoPhone2").CurrentValues = Value7

                                Dim Value8 As New ParameterValues
                                Value8.AddValue(CStr(reader(9)))
                                rptDoc.ParameterFields("CoFax").CurrentValues = Value8

                                Dim Value9 As New ParameterValues
                                Value9.AddValue(CStr(reader(10)))
                                rptDoc.ParameterFields("CoEmail").CurrentValues = Value9

                                Dim Value10 As New ParameterValues
                                Value10.AddValue(CStr(reader(11)))
                                rptDoc.ParameterFields("CoCK").CurrentValues = Value10

                                Dim Value11 As New ParameterValues
                                Value11.AddValue(CStr(reader(12)))
                                rptDoc.ParameterFields("CoVAT").CurrentValues = Value11

                                reader.Close()
                            End Using

                            'Save Doc
                            Dim strPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & txtDocNumber.Text & ".pdf"
                            ' The file name comes only from the document number, so each vendor's
                            ' export overwrites the file written on the previous pass. For
                            ' example, document RFQ100 is always written as RFQ100.pdf in the
                            ' InternetCache folder.
                            rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, strPath)

                            Dim attachments As New List(Of String)

                            ' The user is asked only when stored documents exist for this number.
                            ' The question repeats for each selected vendor.
                            If General.GetDocumentCount(txtDocNumber.Text, mSysVariables.PL_CurrentConnectionString) > 0 Then
                                If MessageBox.Show("Would You Like To Include Attached Files Within The Email?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                    attachments = GetAttachedFiles()
                                End If
                            End If

                            ' The report PDF always goes last in the attachment list, after any
                            ' stored files the user chose.
                            attachments.Add(strPath)

                            mClass.SendMail(dsPurchRFQ.Tables("tblOrderDocRFQVend").Rows(0)(5), "Request for Quote " & txtDocNumber.Text & " from " & mSysVariables.PL_CurrentCompanyName, clF.PayablesEmailPQ, , attachments)

                            Try
                                If rptDoc IsNot Nothing Then
                                    rptDoc.Close()
                                End If

                                ' Releases the report before the next vendor's document is loaded.
                                GC.WaitForPendingFinalizers()
                                GC.Collect()
                            Catch
                            End Try

                        End If
                    Next
                End With

                OptionsForm.Close()


                'Write to database
                Try
                    Dim SQLCmd7 As SqlCommand

                    ' Reached only after every selected vendor was sent without an exception. It
                    ' also runs when no vendor was selected.
                    SQLCmd7 = New SqlCommand("UPDATE tblOrderDocRFQ SET bitEmailed = 1 WHERE strOrdRFQDocID = @SQDocNumber", cn)
                    SQLCmd7.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    SQLCmd7.ExecuteNonQuery()

                Catch
                End Try

            Else
                Exit Sub
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
                If rptDoc IsNot Nothing Then rptDoc.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Writes each stored document for this number to the InternetCache folder so its icon can be
    ''' shown. The user then picks files in frmEmailDocumentAttachments, and the full paths of the
    ''' chosen files are returned.
    ''' </summary>
    Private Function GetAttachedFiles() As List(Of String)
        Dim retList As New List(Of String)

        Dim clFileIcons As New Global.Palladium.Controls.FileIcons(mSysVariables.PL_CurrentConnectionString, txtDocNumber.Text, mSystemVariables.PL_oCurrentUser.UserName)

        Dim varSearchDoc As New Global.Palladium.Controls.Document
        varSearchDoc.strDocumentNumber = txtDocNumber.Text
        ' The search uses only the document number on the search object.
        Dim files As List(Of Document) = clFileIcons.Documents_Search(varSearchDoc)

        Dim oFilesList As New frmEmailDocumentAttachments
        oFilesList.lvwAttachments.Items.Clear()

        For Each file In files
            'Write all files back to file system
            Dim messageProjItem As New ListViewItem(System.IO.Path.GetFileName(file.strFileName))

            'Write the byte array (document file) to the system
            Dim filepath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & System.IO.Path.GetFileName(file.strFileName)
            ' Files with the same name overwrite one another here, because the path is built from
            ' the file name alone.
            System.IO.File.WriteAllBytes(filepath, file.varFile)

            'Find the icon associated with the file
            Dim fileIcon As Icon = System.Drawing.Icon.ExtractAssociatedIcon(filepath)
            ' The file name is both the image key and the item text, which ties each list row to
            ' its icon.
            oFilesList.ImageList1.Images.Add(System.IO.Path.GetFileName(file.strFileName), fileIcon)
            messageProjItem.ImageKey = System.IO.Path.GetFileName(file.strFileName)

            ' Swaps the stored name for the full cache path, so the selection loop below can read
            ' the path by index.
            file.strFileName = filepath
            oFilesList.lvwAttachments.Items.Add(messageProjItem)
        Next

        ' Items were added in the same order as files, after the list was cleared, so an item's
        ' Index matches its position in files.
        If oFilesList.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For Each filename As ListViewItem In oFilesList.lvwAttachments.Items
                If filename.Selected Then
                    'Save the file again before attaching it
                    Dim filepath As String = files(filename.Index).strFileName
                    System.IO.File.WriteAllBytes(filepath, files(filename.Index).varFile)
                    retList.Add(filepath)
                End If
            Next
        End If

        ' Returns an empty list when the dialog is cancelled or nothing is selected. The caller
        ' then attaches only the report PDF.
        Return retList
    End Function

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        Call clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Normalises the copy count when focus leaves the box. Examples: "" becomes "1"; "0" becomes
    ''' "1"; text that cannot convert throws in Int and becomes "1"; "3" stays "3".
    ''' </summary>
    Private Sub txtNoCopies_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoCopies.Leave

        If Len(txtNoCopies.Text) = 0 Then
            txtNoCopies.Text = "1"
        End If
        Try
            If Int(txtNoCopies.Text) <= 0 Then
                txtNoCopies.Text = "1"
            End If
        Catch
            txtNoCopies.Text = "1"
        End Try

        ' Saves the checked value to the user setting NoSalesCopies.
        mSysVariables.PL_UserSettings.NoSalesCopies = txtNoCopies.Text

    End Sub

    Private Sub txtNoCopies_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNoCopies.KeyPress
        ' Blocks every key except numeric characters and Backspace, so a minus sign or decimal
        ' point cannot be typed. The Leave handler still checks the value, because KeyPress does
        ' not see pasted text.
        If Not Char.IsNumber(e.KeyChar) AndAlso Not e.KeyChar = ChrW(Keys.Back) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnRecord_EnabledChanged(sender As Object, e As EventArgs) Handles btnRecord.EnabledChanged
        ' Keeps the menu item's enabled state in step with the button.
        mnuFileRecord.Enabled = btnRecord.Enabled

        ' Refreshes the paperclip image on btnFiles for the files linked to strTempGuid, choosing
        ' between the normal and hot bitmaps.
        General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
    End Sub

    Private Sub btnAdjust_EnabledChanged(sender As Object, e As EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        mnuFileOpen.PerformClick()
    End Sub

    Private Sub btnUserEntered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        Dim ViewForm As frmUserEntered

        If blnPosted = False Then
            Try
                ' Thrown and caught at once so the message goes through the standard error dialog.
                ' The handler then exits.
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                Exit Sub
            End Try
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SQLCmd As New SqlCommand

            SQLCmd.Connection = cn
            ' Reads the entry timestamp and user name of the current document.
            SQLCmd.CommandText = "SELECT dteSystemDate, strUserName FROM tblOrderDocRFQ WHERE strOrdRFQDocID = @SQDocNumber"
            SQLCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Using reader As SqlDataReader = SQLCmd.ExecuteReader()
                If reader.HasRows = False Then
                    Throw New NoDataFoundException("User / Document not found.")
                End If

                reader.Read()

                ' The constructor takes the user name first and the date second, which is the
                ' reverse of the column order in the query.
                ViewForm = New frmUserEntered(reader(1), reader(0))
                reader.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached only when the query succeeded, since the Catch exits. The dialog opens after the
        ' connection is already closed.
        ViewForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Works on whichever grid belongs to the selected tab, and only while that grid allows
    ''' editing.
    ''' </summary>
    Private Sub InsertRowAboveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        If TabControl1.SelectedTab Is tpgItems Then
            If flxRequiredItems.AllowEditing = True Then
                ' Data rows start at index 1, so a count of 1 means no data row exists. In that
                ' case a row is added through the grid's own validation routine instead.
                If flxRequiredItems.Rows.Count = 1 Then
                    Call ValidateGridAddNewIfNeeded_Items()
                Else
                    ' Inserts a blank row at the cursor position. The selection then moves to
                    ' column 1 of the row at Row - 1, and the grid scrolls to show it.
                    flxRequiredItems.Rows.Insert(flxRequiredItems.Row)
                    flxRequiredItems.Select(flxRequiredItems.Row - 1, 1, True)
                End If
            End If
        ElseIf TabControl1.SelectedTab Is tpgVendors Then
            If flxVendors.AllowEditing = True Then
                If flxVendors.Rows.Count = 1 Then
                    Call ValidateGridAddNewIfNeeded_Vendors()
                Else
                    flxVendors.Rows.Insert(flxVendors.Row)
                    flxVendors.Select(flxVendors.Row - 1, 1, True)
                End If
            End If
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteRowToolStripMenuItem.Click
        If TabControl1.SelectedTab Is tpgItems Then
            ' Deletes only when column 0 of the current row is empty. A row whose first cell holds
            ' a value is never removed by this item.
            If Len(CStr(flxRequiredItems.Item(flxRequiredItems.Row, 0))) <= 0 Then
                If flxRequiredItems.AllowEditing = True Then
                    ' Row 0 is never removed.
                    If flxRequiredItems.Row >= 1 Then
                        flxRequiredItems.Rows.Remove(flxRequiredItems.Row)
                        ' When the last data row is deleted, a fresh row is added so the grid is
                        ' never left with headers only.
                        If flxRequiredItems.Rows.Count = 1 Then
                            Call ValidateGridAddNewIfNeeded_Items()
                        End If
                        ' When one data row remains, it is selected at column 1.
                        If flxRequiredItems.Rows.Count = 2 Then
                            flxRequiredItems.Select(1, 1, True)
                        End If
                    End If
                End If
            End If
        ElseIf TabControl1.SelectedTab Is tpgVendors Then
            ' Same rules as the items grid, applied to the vendor grid.
            If Len(CStr(flxVendors.Item(flxVendors.Row, 0))) <= 0 Then
                If flxVendors.AllowEditing = True Then
                    If flxVendors.Row >= 1 Then
                        flxVendors.Rows.Remove(flxVendors.Row)
                        If flxVendors.Rows.Count = 1 Then
                            Call ValidateGridAddNewIfNeeded_Vendors()
                        End If
                        If flxVendors.Rows.Count = 2 Then
                            flxVendors.Select(1, 1, True)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
