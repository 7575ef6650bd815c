' Drives a manufacturing job close document: stepping to or picking a closed job, recording it,
' showing its journal, user and project details, printing labels and steering keyboard movement in
' the BOM grid. The handlers share the form-level connection cn, the current lngJournalID, the
' attachment key strTempGuid and the record guards blnRecordInProgress and btnRecord.Tag.
' btnRecord.Enabled doubles as the "not yet recorded" flag that the journal, user, project and
' label actions test before acting. Loading a document clears the form first, then loads it, then
' calls SetExistingFiles so the paperclip button matches the new strTempGuid. Database work opens
' cn on demand and closes it in a Finally block that swallows close errors.
Imports System.Data.SqlClient

Imports C1.Win.C1FlexGrid

Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Controls.General

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form


#Region "Declarations"

#End Region


#Region " Buttons / Edit - Menu "

    ''' <summary>
    ''' Steps through documents in journal-id order, not by job number or date: with journals 5, 8
    ''' and 12 and the current one 8, MIN returns 12.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cm As New SqlClient.SqlCommand("SELECT MIN(lngJourID) FROM tblManJobClose WHERE lngJourID > @SQJournalID", cn)
            cm.Parameters.AddWithValue("@SQJournalID", lngJournalID)
            ' MIN over no later journal returns NULL, which is the normal end-of-list path and
            ' shows "No further documents found". This lookup runs before ClearForm, so the
            ' current document stays on screen in that case.
            Dim objNext As Object = cm.ExecuteScalar
            If objNext Is Nothing OrElse IsDBNull(objNext) Then
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim lngNextJournalId As Long = CLng(objNext)

            ' A False result from ClearForm stops the move before anything new is loaded.
            If Not ClearForm(False) Then Exit Sub

            LoadClosedJob(lngNextJournalId)
            ' Runs after the load so the paperclip icon reflects attachments under the strTempGuid
            ' the form now holds.
            SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Errors while closing are swallowed so they cannot replace an error already shown by
            ' the Catch.
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' ClearForm runs before the picker opens, so cancelling the picker leaves an empty form.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click

        If Not ClearForm(False) Then Exit Sub

        ' The picker opens with the last-used date range. The range is copied back whether the
        ' user confirms or cancels, so the next open starts from it.
        Dim M As New frmManufactureJobPicker(frmManufactureJobPicker.ManufactureType.ClosedJobs, dtePickerStartDate, dtePickerEndDate, False)

        If M.ShowDialog(Me) = DialogResult.OK Then
            dtePickerStartDate = M.dtpStart.Value
            dtePickerEndDate = M.dtpEnd.Value

            LoadClosedJobFromDocId(M.strPickedDocNumber, M.lngJourID)
            SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Else
            dtePickerStartDate = M.dtpStart.Value
            dtePickerEndDate = M.dtpEnd.Value
        End If
    End Sub

    ''' <summary>
    ''' Keeps the menu item in step with the toolbar button, so code elsewhere only needs to enable
    ''' or disable btnRecord.
    ''' </summary>
    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub


    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' Either guard being set means a record is under way and a second click is ignored. Both
        ' guards are reset in Finally, so a failure in FileRecord does not leave the button
        ' locked.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Cursor = Cursors.WaitCursor
            FileRecord()
        Catch
        Finally
            Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub

    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        ' An enabled Record button means the document has no journal yet. The exception is thrown
        ' and caught in place only to show the message through ErrorDialog.
        If btnRecord.Enabled = True Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        Else
            Try
                ' Only construction happens here. Nothing else is done with J afterwards.
                Dim J As New clFormJEReport(lngJournalID, dtpDocDate.Value, Me, Me.Text, False, False)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    Private Sub btnUserEntered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click

        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
            Exit Sub
        Else
            Dim U As frmUserEntered

            ' Only the first row is read. Index 1 is strUserName and index 0 is dteSystemDate,
            ' matching the SELECT order.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cm As New SqlCommand With
                    {
                    .Connection = cn,
                    .CommandText = "SELECT dteSystemDate, strUserName FROM tblManJobClose WHERE lngJourID = @SQJournalID"
                    }
                cm.Parameters.AddWithValue("@SQJournalID", lngJournalID)

                Using dr As SqlDataReader = cm.ExecuteReader

                    If Not dr.HasRows Then
                        Throw New NoDataFoundException("User / Document not found.")
                    End If

                    dr.Read()
                    U = New frmUserEntered(CStr(dr.Item(1)), CDate(dr.Item(0)))
                    dr.Close()
                End Using

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Leaving on failure keeps U, still Nothing, from being shown. Finally closes cn
                ' before the method returns.
                Exit Sub
            Finally
                Try : If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try

            ' The dialog opens after cn has been closed, so the connection is not held while the
            ' user reads it.
            U.ShowDialog(Me)
        End If
    End Sub

    Private Sub btnLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabels.Click

        ' Does nothing while a record is running or when the grid holds only its header row
        ' (Rows.Count - 1 = 0).
        If blnRecordInProgress Or btnRecord.Tag = "Record" OrElse flxBOM.Rows.Count - 1 = 0 Then Exit Sub

        ' An unrecorded document is recorded first, after a Yes/No confirmation, under the same
        ' guards as btnRecord_Click.
        If btnRecord.Enabled Then
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName,
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Cursor = Cursors.WaitCursor
                FileRecord()
            Catch
            Finally
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
        End If

        ' A failed record leaves btnRecord enabled, and then no labels print.
        If btnRecord.Enabled Then Exit Sub

        Try
            'get bin qtys
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim FS As New clFormsSets
            Dim labelSettings = FS.LBL


            Dim L As New List(Of LabelPrintingEntity)

            ' The job number fills GRVDocNumber and the document date fills both date fields. All
            ' other header texts are left empty.
            Dim printData As New BulkPrintingData
            printData.GRVDocNumber = txtJobNumber.Text
            printData.PONumber = ""
            printData.GRVDate = dtpDocDate.Value
            printData.ReqDate = dtpDocDate.Value
            printData.DeliveryNoteNumber = ""
            printData.GRVField1 = ""
            printData.GRVField2 = ""
            printData.GRVField3 = ""
            printData.GRVField4 = ""
            printData.GRVField5 = ""
            printData.GRVField6 = ""
            printData.GRVField7 = ""
            printData.GRVField8 = ""
            printData.GRVField9 = ""
            printData.GRVField10 = ""
            printData.GRVField11 = ""
            printData.GRVField12 = ""
            printData.BarCode = 1

            Dim rw As Row
            ' Row 0 is the header, and rows with an empty column 1 (part number) are skipped.
            ' Column 2 gives the description, 3 the location, 6 the quantity, 7 the bin, 8 the
            ' price and 11 the serial.
            For r As Integer = 1 To flxBOM.Rows.Count - 1
                rw = flxBOM.Rows(r)
                If Len(CStr(rw.Item(1))) > 0 Then


                    Dim _LabelPrint As New LabelPrintingEntity

                    _LabelPrint.PartNumber = flxBOM.Item(r, 1)
                    _LabelPrint.Description = flxBOM.Item(r, 2)
                    _LabelPrint.Bin = flxBOM.Item(r, 7)
                    _LabelPrint.InventorySerial = flxBOM.Item(r, 11)
                    _LabelPrint.Location = flxBOM.Item(r, 3)
                    ' The price goes through CStr and then CDec. An empty or non-numeric cell
                    ' raises an error that the outer Catch reports, so no labels print at all.
                    _LabelPrint.Price = CDec(CStr(flxBOM.Item(r, 8)))


                    Try
                        ' CInt rounds, so "3.7" gives 4. A value that cannot convert falls back to
                        ' a quantity of 1 for that line only.
                        _LabelPrint.RecdStockQty = CInt(flxBOM.Item(r, 6))
                    Catch ex As Exception
                        _LabelPrint.RecdStockQty = 1
                    End Try

                    _LabelPrint.SerialUserData = CType(flxBOM.Rows(r).UserData, clSerialNumbers)

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' The bin query filters by job number alone, not by line. Every part therefore
                    ' receives the job's full list of bin rows, each tagged with the current part
                    ' number.
                    Dim sql1 As String = "Select tblManJobCloseBin.lngID,tblManJobCloseBin.decQty,tblManJobCloseBin.intLineNo,tblManJobCloseBin.lngBinID,tblManJobCloseBin.strInvDocID,tblInvLocBin.strLocName,strBinCode from tblManJobCloseBin inner join tblInvLocBin on tblManJobCloseBin.lngBinID=tblInvLocBin.lngID Where strInvDocID=@SQstrInvDocID"
                    Dim cm As New SqlClient.SqlCommand(sql1, cn)
                    cm.Parameters.AddWithValue("@SQstrInvDocID", txtJobNumber.Text)

                    Dim bins As New List(Of Global.Palladium.DAL.InvBinExt)

                    Using dr As SqlDataReader = cm.ExecuteReader
                        While dr.Read
                            Dim i As New Global.Palladium.DAL.InvBinExt
                            ' Reader indexes follow the SELECT: 1 is the quantity, 3 the bin id, 4
                            ' the document id, 5 the location name and 6 the bin code. Columns 0
                            ' and 2 are not used.
                            i.decIssueQty = CDec(dr.Item(1))
                            i.lngBinId = CLng(dr.Item(3))
                            i.strDocId = CStr(dr.Item(4))
                            i.strLocName = CStr(dr.Item(5))
                            i.strBinCode = CStr(dr.Item(6))
                            i.strPartNumber = _LabelPrint.PartNumber
                            bins.Add(i)
                        End While
                        dr.Close()
                    End Using

                    _LabelPrint.BinQty = bins

                    L.Add(_LabelPrint)
                End If
            Next

            ' Receives the collected lines, the shared header and the caption "Manufactured Qty".
            ' It opens without an owner window.
            Dim printing As New frmBulkLabelPrinting(True, L, printData, "Manufactured Qty")

            printing.ShowDialog()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub
#End Region


#Region " Form Events "

    Private Sub btnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProjects.Click, btnProject.Click
        ' Project allocations open only once the document is recorded, that is, when btnRecord is
        ' disabled.
        If btnRecord.Enabled = False Then
            Try
                Dim P As New frmProjectsAllocations(txtJobNumber.Text, frmProjectsAllocations.ProjAllocationType.CloseJob)
                P.ShowDialog(Me)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    Private Sub btnFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiles.Click
        Try
            Dim RCF As New frmFileBrowser()
            RCF.TransactionType = frmFileBrowser.eTransactionTypes.MFJob
            ' Attachments are keyed by strTempGuid, the same key the drag-and-drop handlers and
            ' SetExistingFiles use, not by the journal id.
            RCF.TransactionID = strTempGuid
            RCF.ShowDialog(Me)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub Panel_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

    Private Sub flxBOM_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxBOM.AfterEdit
        FlxAfterEditBOM(e.Col, e.Row, False)
        ' Setting _lastKeys to Tab makes BeforeRowColChange treat the grid's move after an edit as
        ' a forward Tab.
        Me._lastKeys = Keys.Tab
    End Sub

    Private Sub flxBOM_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxBOM.CellButtonClick
        Try
            ' Column 10 holds the serial-number button and column 7 the bin picker button.
            If e.Col = 10 Then
                RefreshSerialNumbersBOM(e.Row)
            End If

            If e.Col = 7 Then
                OpenBinPicker(e.Row)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxBOM_RowColChange(sender As Object, e As System.EventArgs) Handles flxBOM.RowColChange
        ' Columns 12 to 14 feed the three numeric boxes. The boolean in column 15 makes exactly
        ' one of the two check labels visible.
        If flxBOM.Rows.Count - 1 = 0 Then Exit Sub

        Try
            nudLRC.Value = CDec(flxBOM.Item(flxBOM.Row, 12))
            nudAC.Value = CDec(flxBOM.Item(flxBOM.Row, 13))
            nudSC.Value = CDec(flxBOM.Item(flxBOM.Row, 14))

            lblACCheck.Visible = Not CBool(flxBOM.Item(flxBOM.Row, 15))
            lblSCCheck.Visible = CBool(flxBOM.Item(flxBOM.Row, 15))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub nudManTotal_ValueChanged(sender As Object, e As EventArgs) Handles nudManTotal.ValueChanged
        ' A zero manufactured total forces a full close and disables the part-close option until
        ' the total is non-zero again.
        If nudManTotal.Value = 0 Then
            optClose.Checked = True
            optPartClose.Enabled = False
        Else
            optPartClose.Enabled = True
        End If
    End Sub

    Private Sub flxBOM_BeforeEdit(sender As Object, e As RowColEventArgs) Handles flxBOM.BeforeEdit
        ' Editing the bin column (7) is cancelled when PL_BinAllow is False. The header row and
        ' all other columns are left alone.
        If e.Row = 0 OrElse Not (e.Col = 7) Then Exit Sub
        If PL_BinAllow = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub flxBOM_KeyDown(sender As Object, e As KeyEventArgs) Handles flxBOM.KeyDown
        ' Shift+Tab is recorded as Left so the navigation logic can treat it as a backward move.
        Me._lastKeys = e.KeyCode

        If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then
            Me._lastKeys = Keys.Left
        End If
    End Sub

    Private Sub flxBOM_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles flxBOM.BeforeRowColChange
        If PL_BinAllow = False Then
            ' With bins disallowed, a keyboard move within the same row onto column 7 is
            ' redirected: Left lands on column 6 and Tab or Right on column 8, and the original
            ' move is cancelled.
            If e.NewRange.c1 = 7 And (Me._lastKeys = Keys.Tab Or Me._lastKeys = Keys.Right Or Me._lastKeys = Keys.Left) And e.OldRange.r1 = e.NewRange.r1 Then
                If 7 = Me.flxBOM.Cols.Count - 1 Then
                    ' Applies only when column 7 is the last column. It wraps to the first
                    ' non-fixed column of the next row, or from the last row back to Rows.Fixed.
                    ' With 5 rows and 1 fixed row, leaving row 4 goes to row 1.
                    Me.flxBOM.Row = IIf(Me.flxBOM.Row = Me.flxBOM.Rows.Count - 1, Me.flxBOM.Rows.Fixed, Me.flxBOM.Row + 1)
                    Me.flxBOM.Col = Me.flxBOM.Cols.Fixed
                Else
                    If Me._lastKeys = Keys.Left Then
                        Me.flxBOM.Col = 6
                    Else
                        Me.flxBOM.Col = 8
                    End If

                    e.Cancel = True
                End If
            End If
        End If
    End Sub

#End Region


#Region " Load Form "

    Private Sub LoadTheForm()

        ' dal is created before the Try, so it exists even if the settings queries below fail.
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The picker range defaults to one month before the session date through the end of
            ' the current year.
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds

            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            btnRecord.Text = PL_NameRecord
            ' The "#Rec#" marker in the menu text is replaced by the record name. A name starting
            ' with R gets an ampersand, so "Record" becomes "&Record" with R as the access key.
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", CStr(IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord)))

            ' Serial function
            Dim col As C1.Win.C1FlexGrid.RowCol

            Dim cm As New SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", cn)
            Dim cnt As Integer = CInt(cm.ExecuteScalar)

            Dim ManPromtekRead As Integer

            ' When no serial types exist, serial column 10 is hidden and the other columns are
            ' widened. blnSerialTypes records which layout applies.
            If cnt = 0 Then
                col = flxBOM.Cols(10)
                col.Visible = False

                flxBOM.Cols(1).Width = 120
                flxBOM.Cols(2).Width = 230
                flxBOM.Cols(3).Width = 150
                flxBOM.Cols(4).Width = 60
                flxBOM.Cols(5).Width = 100
                flxBOM.Cols(6).Width = 100
                flxBOM.Cols(8).Width = 80
                flxBOM.Cols(9).Width = 110


                blnSerialTypes = False
            Else
                blnSerialTypes = True
            End If

            'check projects setting
            cm = New SqlCommand("SELECT bitManPromtekRead, bitProjMan FROM tblCoOpts", cn)
            ' If tblCoOpts has several rows, the last one read wins. With no rows, ManPromtekRead
            ' stays 0 and blnAutoProjects keeps its previous value.
            Using dr As SqlDataReader = cm.ExecuteReader
                While dr.Read
                    ManPromtekRead = CInt(CBool(dr.Item("bitManPromtekRead")))
                    blnAutoProjects = CBool(dr.Item("bitProjMan"))
                End While
                dr.Close()
            End Using

            ' CInt(CBool(...)) yields -1 for True and 0 for False. Assigning it to Visible
            ' converts back, so any non-zero value shows the button.
            btnImport.Visible = ManPromtekRead


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

        ' Runs after cn is closed and even when loading the settings failed, so the form always
        ' starts cleared.
        ClearForm(True)

    End Sub

#End Region


End Class
End Namespace
