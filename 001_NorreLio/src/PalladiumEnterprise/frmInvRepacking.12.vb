' Runs the repacking document form: keyboard navigation in the repackaged-items grid, recording,
' printing and previewing the document report, journal and user-info lookups, menu shortcuts, and
' checks before recording. Record, print and preview share one re-entry guard: blnRecordInProgress
' together with btnRecord.Tag = "Record". Print and preview first record an unrecorded document,
' and go on to the report only once the Record button has become disabled. DataValid checks both
' item grids row by row against the shared mSystemVariables.cn connection, then strips blank rows.
' It closes the connection whatever the outcome.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports Microsoft.Office.Interop
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region "Repackage Items Grid Interaction "
    ''' <summary>
    ''' Passes the edited cell to FlxAfterEditRepackagedItems, setting the last flag to True only
    ''' for column 1 edits. It then records Tab as the last key, so BeforeRowColChange treats the
    ''' move after an edit like a Tab move.
    ''' </summary>
    Private Sub flxRepackagedItems_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRepackagedItems.AfterEdit
        If e.Col = 1 Then
            FlxAfterEditRepackagedItems(e.Col, e.Row, False, False, True)
        Else
            FlxAfterEditRepackagedItems(e.Col, e.Row, False, False, False)
        End If
        _lastKeysRI = Keys.Tab
    End Sub

    ''' <summary>
    ''' Refreshes the warehouse details for whichever row is now current, after each selection
    ''' change in the repackaged grid.
    ''' </summary>
    Private Sub flxRepackagedItems_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles flxRepackagedItems.RowColChange

        GetWarehouseDetailsRI(flxRepackagedItems.Row)

    End Sub

    ''' <summary>
    ''' When bins are not allowed, this keeps keyboard moves along a row from landing on column 5.
    ''' Moves to other columns, moves between rows, and mouse-driven moves pass through unchanged.
    ''' </summary>
    Private Sub flxRepackagedItems_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxRepackagedItems.BeforeRowColChange

        If mSystemVariables.PL_BinAllow = False Then
            ' Fires only when Tab, Right or Left was the last key and the move stays on the same
            ' row. Example: Tab from column 4 to column 5 on row 3 of a grid with fewer than 20
            ' columns sets Col to 6 and cancels the original move.
            If e.NewRange.c1 = 5 AndAlso (_lastKeysRI = Keys.Tab Or _lastKeysRI = Keys.Right Or _lastKeysRI = Keys.Left) And e.OldRange.r1 = e.NewRange.r1 Then
                ' With exactly 20 columns (Cols.Count - 1 = 19), the cursor goes to the first
                ' non-fixed column of the next row instead. From the last row it wraps to the
                ' first non-fixed row.
                If flxRepackagedItems.Cols.Count - 1 = 19 Then
                    flxRepackagedItems.Row = IIf(flxRepackagedItems.Row = flxRepackagedItems.Rows.Count - 1, flxRepackagedItems.Rows.Fixed, flxRepackagedItems.Row + 1)
                    flxRepackagedItems.Col = flxRepackagedItems.Cols.Fixed
                    Exit Sub
                End If
                ' Left continues leftward to column 4; Tab or Right skip ahead to column 6.
                If _lastKeysRI = Keys.Left Then
                    flxRepackagedItems.Col = 4
                Else
                    flxRepackagedItems.Col = 6
                End If
                e.Cancel = True
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Also serves the File &gt; Record menu. The in-progress flag and the "Record" tag block a
    ''' second record while one is running. Any exception from FileRecord is swallowed by the empty
    ''' Catch. The Finally block always restores the cursor and clears both guards, so later clicks
    ''' still work.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        'Record Current Document.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        Try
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

    End Sub

    Private Sub btnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProject.Click

        ' Opens the project allocation dialog modally for the current document number, using the
        ' repackaging allocation type.
        Dim frm As New frmProjectsAllocations(lblDocNumber.Text, frmProjectsAllocations.ProjAllocationType.Repackaging)
        frm.ShowDialog(Me)

    End Sub

    Private Sub mnuNavPreviousNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPreviousNumber.Click

        PreviousDocument()

    End Sub

    Private Sub mnuNavNextNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNextNumber.Click

        NextDocument()

    End Sub

    ''' <summary>
    ''' The File menu items forward to the matching toolbar buttons, so each action has a single
    ''' implementation.
    ''' </summary>
    Private Sub mnuFileNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileNew.Click

        btnNew.PerformClick()

    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileOpen.Click

        btnOpen.PerformClick()

    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Prints from the split button, its menu item, or File &gt; Print. An unrecorded document,
    ''' shown by Record being enabled, must be recorded first, after the user confirms.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click, mnuFilePrint.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        If btnRecord.Enabled Then

            Try

                ' Answering No exits inside the Try. The Finally block still runs and resets the
                ' guards, which were not yet set.
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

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

            ' If Record is still enabled after FileRecord, the document was not recorded, so no
            ' report is printed.
            If btnRecord.Enabled Then Exit Sub

        End If

        ' Declared outside the Try so the Catch block can still close a report that was created
        ' before the failure.
        Dim rpt As crInvRepacking = Nothing
        Try
            rpt = New crInvRepacking

            'Populate data set then report.
            Dim ds As dsInvRepackaging = uFillData()
            ' An empty first table from uFillData becomes a NoDataFoundException. The outer Catch
            ' reports it through the error dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            rpt.SetDataSource(ds)

            ' The report's CoName parameter is filled with the current company name from
            ' mSysVariables.
            Dim oValues As New ParameterValues
            oValues.AddValue(mSysVariables.PL_CurrentCompanyName)
            rpt.ParameterFields("CoName").CurrentValues = oValues

            ' Prints one collated copy. Crystal Reports treats start and end page 0 as all pages.
            rpt.PrintToPrinter(1, True, 0, 0)

            ' Closes the report and forces a garbage collection after printing. Any failure here
            ' is ignored, so a clean-up error never reaches the error dialog.
            Try
                If Not rpt Is Nothing Then
                    rpt.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try

        Catch ex As Exception
            Try
                If Not rpt Is Nothing Then rpt.Close()
            Catch : End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the print handler, including the record-first step. The difference is that the
    ''' report opens in a modal viewer, and is closed only after the viewer is dismissed.
    ''' </summary>
    Private Sub mnuFilePreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bmnuPreview.Click, mnuFilePreview.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        If btnRecord.Enabled Then

            Try

                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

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

            If btnRecord.Enabled Then Exit Sub

        End If

        Dim rpt As crInvRepacking = Nothing
        Try
            rpt = New crInvRepacking

            'Populate data set then report.
            Dim ds As dsInvRepackaging = uFillData()
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            rpt.SetDataSource(ds)

            Dim oValues As New ParameterValues
            oValues.AddValue(mSysVariables.PL_CurrentCompanyName)
            rpt.ParameterFields("CoName").CurrentValues = oValues

            ' The viewer gets the report both through its constructor and through its ReportSource
            ' property.
            Dim frmReportView As New frmCrystalViewerCR(rpt, Nothing)
            frmReportView.Text = Me.Text
            frmReportView.cvrReportView.ReportSource = rpt
            frmReportView.ShowDialog(Me)
            Try
                If Not rpt Is Nothing Then
                    rpt.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try

        Catch ex As Exception
            Try
                If Not rpt Is Nothing Then rpt.Close()
            Catch : End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Journal entries exist only for recorded documents. The exception is thrown and caught at
    ''' once, only to route the message through the standard error dialog.
    ''' </summary>
    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        Dim ex As Exception
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If
        Try
            ' Creating clFormJEReport with the journal ID and document date is the whole action;
            ' the instance is not used afterwards.
            Dim clsJECount As New clFormJEReport(lngJournalID, dtpDate.Value, Me, Me.Text, False, False)
        Catch ex2 As Exception
            mSystemVariables.ErrorDialog.Show(ex2, Me, False)
        End Try
    End Sub

    Private Sub mnuReportJournalEntry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuReportJournalEntry.Click

        btnJournal.PerformClick()

    End Sub

    ''' <summary>
    ''' Shows who entered the document and when. This is allowed only after recording, and uses the
    ''' same throw-and-catch route as the journal button.
    ''' </summary>
    Private Sub btnUserEntered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click
        Dim frmUserEntered As frmUserEntered
        Dim ex As Exception
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If
        Try
            ' The shared connection is opened only if it is not already open. The Finally block
            ' below closes it.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdSQL As New SqlClient.SqlCommand With {.Connection = mSystemVariables.cn}
            cmdSQL.CommandText = "SELECT dteSystemDate,strUserName FROM tblInvRepackDoc WHERE strRepackDocID = @SQDocID"
            cmdSQL.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
            ' Column 0 is the system date and column 1 the user name; frmUserEntered receives them
            ' in the order user, date. No matching row raises NoDataFoundException.
            Using rdr As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
                If Not rdr.HasRows Then
                    Throw New NoDataFoundException("User / Document not found.")
                Else
                    rdr.Read()
                    frmUserEntered = New frmUserEntered(rdr(1), rdr(0))
                    rdr.Close()
                End If
            End Using
        Catch ex2 As Exception
            mSystemVariables.ErrorDialog.Show(ex2, Me, False)
            ' Exiting here keeps the later ShowDialog from running with frmUserEntered unassigned.
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
        ' The dialog opens only after the connection has been closed, so it is not held open while
        ' the user reads.
        frmUserEntered.ShowDialog(Me)
    End Sub

    Private Sub mnuReportUserEntered_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuReportUserEntered.Click

        btnUserEntered.PerformClick()

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        ' Returns to the home screen through clCommon.BackToHome.
        clCommon.BackToHome(Me)

    End Sub

    Private Sub mnuNavHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavHome.Click

        btnHome.PerformClick()

    End Sub

    ''' <summary>
    ''' Returns True only when every check passes. The first failing row throws, the error dialog
    ''' shows it, and False is returned. Row 0 is the header, so data rows start at 1. Column 1
    ''' marks a used row, 3 and 5 supply the location and bin code for the security query, 4 is the
    ''' quantity, 10 and 11 drive the serial/lot check, and 19 is the bin checked when bins are
    ''' allowed.
    ''' </summary>
    Private Function DataValid() As Boolean

        Me.Cursor = Cursors.WaitCursor
        Dim blnIsValid As Boolean = False
        Try

            ' Commits any cell still being edited, so the checks read the values the user actually
            ' typed.
            flxOriginalIItems.FinishEditing()
            flxRepackagedItems.FinishEditing()

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            '<== check for records follows
            For lngCount As Integer = 1 To flxOriginalIItems.Rows.Count - 1
                ' Rows with an empty column 1 are skipped here and removed further down.
                If Len(CStr(flxOriginalIItems(lngCount, 1))) > 0 Then

                    If CDec(flxOriginalIItems(lngCount, 4)) = 0 Then
                        Throw New InvalidUserOperationException("Original Items Line " & lngCount & " has no quantity for adjustment.")
                    ElseIf CBool(flxOriginalIItems(lngCount, 11)) And (flxOriginalIItems.Rows(lngCount).UserData Is Nothing Or flxOriginalIItems(lngCount, 10) = "Unassigned") Then
                        Throw New InvalidUserOperationException("Original Items Line #" & lngCount & " Does Not Have Serial / Lot Numbers Assigned.")
                    ElseIf (mSystemVariables.PL_BinAllow AndAlso (flxOriginalIItems(lngCount, 19) Is Nothing OrElse Len(CStr(flxOriginalIItems(lngCount, 19))) <= 0)) Then
                        Throw New InvalidUserOperationException("Original Items Line " & lngCount & " has no bin assigned.")
                    ElseIf Not String.IsNullOrEmpty(flxOriginalIItems(lngCount, 5)) Then 'Bin Code Security Check Original items
                        Dim objcmd As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", mSystemVariables.cn)
                        objcmd.Parameters.AddWithValue("@SQLocName", CStr(flxOriginalIItems(lngCount, 3)))
                        objcmd.Parameters.AddWithValue("@SQBinLocCode", CStr(flxOriginalIItems(lngCount, 5)))
                        Dim count As Integer = objcmd.ExecuteScalar()
                        If count > 0 Then
                            'Means we need to check if this user is enforced for the selected bin.
                            Dim objcmdbin As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", mSystemVariables.cn)
                            objcmdbin.Parameters.AddWithValue("@SQLocName", CStr(flxOriginalIItems(lngCount, 3)))
                            objcmdbin.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                            objcmdbin.Parameters.AddWithValue("@SQBinLocCode", CStr(flxOriginalIItems(lngCount, 5)))
                            Dim countbinpresent As Integer = objcmdbin.ExecuteScalar
                            If countbinpresent = 0 Then
                                Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & CStr(flxOriginalIItems(lngCount, 5)))
                            End If
                        End If
                    End If

                End If
            Next lngCount

            ' Applies the same checks to the repackaged grid. Here the serial/lot check also
            ' requires the row's column 11 Item to equal True.
            For lngCount As Integer = 1 To flxRepackagedItems.Rows.Count - 1
                If Len(CStr(flxRepackagedItems(lngCount, 1))) > 0 Then
                    If Len(CStr(flxRepackagedItems(lngCount, 1))) > 0 And CDec(flxRepackagedItems(lngCount, 4)) = 0 Then
                        Throw New InvalidUserOperationException("Repackaged Items Line " & lngCount & " has no quantity for adjustment.")
                    ElseIf CBool(flxRepackagedItems(lngCount, 11)) And (flxRepackagedItems.Rows(lngCount).Item(11) = True) And (flxRepackagedItems.Rows(lngCount).UserData Is Nothing Or flxRepackagedItems(lngCount, 10) = "Unassigned") Then
                        Throw New InvalidUserOperationException("Repackaged Items Line #" & lngCount & " Does Not Have Serial / Lot Numbers Assigned.")
                    ElseIf (mSystemVariables.PL_BinAllow AndAlso (flxRepackagedItems(lngCount, 19) Is Nothing OrElse Len(CStr(flxRepackagedItems(lngCount, 19))) <= 0)) Then
                        Throw New InvalidUserOperationException("Repackaged Items Line " & lngCount & " has no bin assigned.")
                    ElseIf Not String.IsNullOrEmpty(flxRepackagedItems(lngCount, 5)) Then 'Bin Code Security Check Repackaged items
                        Dim objcmd As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", mSystemVariables.cn)
                        objcmd.Parameters.AddWithValue("@SQLocName", CStr(flxRepackagedItems(lngCount, 3)))
                        objcmd.Parameters.AddWithValue("@SQBinLocCode", CStr(flxRepackagedItems(lngCount, 5)))
                        Dim count As Integer = objcmd.ExecuteScalar()
                        If count > 0 Then
                            'Means we need to check if this user is enforced for the selected bin.
                            Dim objcmdbin As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", mSystemVariables.cn)
                            objcmdbin.Parameters.AddWithValue("@SQLocName", CStr(flxRepackagedItems(lngCount, 3)))
                            objcmdbin.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                            objcmdbin.Parameters.AddWithValue("@SQBinLocCode", CStr(flxRepackagedItems(lngCount, 5)))
                            Dim countbinpresent As Integer = objcmdbin.ExecuteScalar
                            If countbinpresent = 0 Then
                                Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & CStr(flxRepackagedItems(lngCount, 5)))
                            End If
                        End If
                    End If
                End If
            Next lngCount


            '<== remove empty rows follows
            For lngCount As Integer = flxOriginalIItems.Rows.Count - 1 To 1 Step -1
                ' Walks backwards so each Remove only shifts rows already visited. Example:
                ' removing row 2 of 4 moves rows 3 and 4 down, but both were already checked.
                If Len(CStr(flxOriginalIItems(lngCount, 1))) = 0 Then
                    flxOriginalIItems.Rows.Remove(lngCount)
                ElseIf CDec(flxOriginalIItems(lngCount, 4)) = 0 Then
                    flxOriginalIItems.Rows.Remove(lngCount)
                End If
            Next lngCount

            ' A Rows.Count of 1 means only the header survived. The grid is restored with
            ' ValidateGridAddNewIfNeeded before the error is raised.
            If flxOriginalIItems.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
                Throw New InvalidUserOperationException("No valid items were found to process.")
            End If

            ' The same blank and zero-quantity clean-up is done on the repackaged grid, which must
            ' also keep at least one data row.
            For lngCount As Integer = flxRepackagedItems.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxRepackagedItems(lngCount, 1))) = 0 Then
                    flxRepackagedItems.Rows.Remove(lngCount)
                ElseIf CDec(flxRepackagedItems(lngCount, 4)) = 0 Then
                    flxRepackagedItems.Rows.Remove(lngCount)
                End If
            Next lngCount

            If flxRepackagedItems.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
                Throw New InvalidUserOperationException("No valid items were found to process.")
            End If

            blnIsValid = True

        Catch ex As Exception
            ' Every check failure ends here. The error is shown, the cursor is reset, and False is
            ' returned.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Cursor = Cursors.Default
            Return blnIsValid
        Finally
            Try
                ' Runs on both success and failure, so the shared connection is closed whatever
                ' DataValid returns.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try

        Return blnIsValid

    End Function


End Class
End Namespace
