' Prints or previews the manufacturing work-in-progress document, opens the journal, user,
' profit-centre and project dialogs, picks a job, fills quantities automatically and controls
' which inventory grid cells can be edited. Print and preview share one sequence: if btnRecord is
' still enabled, the user is asked to record first through FileRecord, guarded by
' blnRecordInProgress and btnRecord.Tag. The report then continues only if recording disabled
' btnRecord. The report file path comes from clFormsSets, the rows from uFillData, and the company
' header parameters from the first row of tblCompany on the shared mSystemVariables.cn connection.
' The follow-up dialogs all require a recorded document and use lngJournalID, txtDocNumber or
' dtpDocDate from the form.
Imports System.IO
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.Shared
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports CrystalDecisions.CrystalReports.Engine

Namespace NorreLio.PalladiumEnterprise


Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Controls"

#End Region

#Region "OnReportPrinting Sub"

    ''' <summary>
    ''' Handles the print menu and both print toolbar buttons. An unrecorded document is recorded
    ''' first, and printing continues only when that leaves btnRecord disabled.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmnuPrint.Click, mnuFilePrint.Click, bmnuPrintMain.ButtonClick
        ' Guard against re-entry: either the flag or the "Record" tag means a record is under way,
        ' so another click does nothing.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        If btnRecord.Enabled Then
            Try
                ' Answering No leaves without recording or printing.
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The flag, the tag and the wait cursor are all set before FileRecord runs,
                    ' and the Finally clears all three even when FileRecord throws. The empty
                    ' Catch means a failed record shows nothing from this handler.
                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Me.Cursor = Cursors.WaitCursor
                    FileRecord()
                Else
                    Exit Sub
                End If
            Catch
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            ' Recording counts as done only when it disabled btnRecord. If the button is still
            ' enabled, the handler stops here rather than print an unrecorded document.
            If btnRecord.Enabled Then Exit Sub
        End If
        ' Declared outside the Try so the error path can still close a report that was loaded.
        Dim rptManufactureWIP As ReportDocument = Nothing
        Try
            Dim strFilename As String = ""
            Dim datFormSets As New clFormsSets
            ' The report path comes from form settings. An empty path raises
            ' FileNotFoundException, which reaches the error dialog below.
            strFilename = datFormSets.ManWIP
            If Len(strFilename) = 0 Then Throw New FileNotFoundException("Manufacture Work In Progress Form Not Found.")

            rptManufactureWIP = New ReportDocument
            ' OpenReportByTempCopy has Crystal load a temporary copy of the report file instead of
            ' the file itself.
            rptManufactureWIP.Load(strFilename, OpenReportMethod.OpenReportByTempCopy)

            '** Fill Report Data **
            Dim dsManufactureWIP As dsManufactureWIP = uFillData()

            '** Test Data **
            If dsManufactureWIP.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            '** Assign Report Data **
            rptManufactureWIP.SetDataSource(dsManufactureWIP)

            '** Assign Report Parameters **
            Dim sqcmdCompany As New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
            ' The shared connection is opened only when it is closed, and this handler does not
            ' close it again.
            If mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Open()

            ' Only the first tblCompany row is read, and its columns are taken by position from
            ' SELECT *. Positions 0 to 5, 7 and 9 to 12 must therefore match the table's column
            ' order, and positions 6 and 8 are never used. A DBNull in any of them makes CStr
            ' throw, which sends the error to the error dialog.
            Using dreCompany As SqlClient.SqlDataReader = sqcmdCompany.ExecuteReader
                If Not dreCompany.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")
                dreCompany.Read()

                ' Each ParameterValues holds a single value that becomes the named report
                ' parameter's current value. The name must exist in the loaded report.
                Dim cpvCoName As New ParameterValues()
                cpvCoName.AddValue(CStr(dreCompany(0)))
                rptManufactureWIP.ParameterFields("CoName").CurrentValues = cpvCoName

                Dim cpvCoAddress1 As New ParameterValues()
                cpvCoAddress1.AddValue(CStr(dreCompany(1)))
                rptManufactureWIP.ParameterFields("CoAddress1").CurrentValues = cpvCoAddress1

                Dim cpvCoAddress2 As New ParameterValues()
                cpvCoAddress2.AddValue(CStr(dreCompany(2)))
                rptManufactureWIP.ParameterFields("CoAddress2").CurrentValues = cpvCoAddress2

                Dim cpvCoCity As New ParameterValues()
                cpvCoCity.AddValue(CStr(dreCompany(3)))
                rptManufactureWIP.ParameterFields("CoCity").CurrentValues = cpvCoCity

                Dim cpvCoProvince As New ParameterValues()
                cpvCoProvince.AddValue(CStr(dreCompany(4)))
                rptManufactureWIP.ParameterFields("CoProvince").CurrentValues = cpvCoProvince

                Dim cpvCoPostal As New ParameterValues()
                cpvCoPostal.AddValue(CStr(dreCompany(5)))
                rptManufactureWIP.ParameterFields("CoPostal").CurrentValues = cpvCoPostal

                Dim cpvCoPhone As New ParameterValues()
                ' Position 7 feeds the CoPhone1 parameter; position 6 is skipped.
                cpvCoPhone.AddValue(CStr(dreCompany(7)))
                rptManufactureWIP.ParameterFields("CoPhone1").CurrentValues = cpvCoPhone

                Dim cpvCoFax As New ParameterValues()
                cpvCoFax.AddValue(CStr(dreCompany(9))) 'Fax
                rptManufactureWIP.ParameterFields("CoFax").CurrentValues = cpvCoFax

                Dim cpvCoEmail As New ParameterValues()
                cpvCoEmail.AddValue(CStr(dreCompany(10))) 'Email
                rptManufactureWIP.ParameterFields("CoEmail").CurrentValues = cpvCoEmail

                Dim cpvCoCK As New ParameterValues()
                cpvCoCK.AddValue(CStr(dreCompany(11))) 'CK
                rptManufactureWIP.ParameterFields("CoCK").CurrentValues = cpvCoCK

                Dim cpvCoTax As New ParameterValues()
                cpvCoTax.AddValue(CStr(dreCompany(12))) 'Tax
                rptManufactureWIP.ParameterFields("CoVAT").CurrentValues = cpvCoTax

                dreCompany.Close()
            End Using

            '** Print Report **
            If Len(datFormSets.PrinterManWIP) > 0 Then
                ' A configured printer name that the report rejects is rethrown as
                ' InvalidPrinterException carrying that name. With no configured name, the printer
                ' setting stays as loaded.
                Try : rptManufactureWIP.PrintOptions.PrinterName = datFormSets.PrinterManWIP
                Catch ex As Exception : Throw New InvalidPrinterException(datFormSets.PrinterManWIP) : End Try
            End If

            ' One copy, collated, with start and end page 0, so Crystal prints every page.
            rptManufactureWIP.PrintToPrinter(1, True, 0, 0)

            Try
                ' Normal cleanup closes the report and forces a finalizer pass and a collection.
                ' Failures during cleanup are ignored.
                If rptManufactureWIP IsNot Nothing Then rptManufactureWIP.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            ' Error path: close the report if it was created, ignore any failure doing so, then
            ' show the original exception.
            Try : If rptManufactureWIP IsNot Nothing Then rptManufactureWIP.Close()
            Catch : End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens Form
    ''' </summary>
    Private Sub mnuFilePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        ' Same record-first gate as printing: an unrecorded document must be recorded, and must
        ' end with btnRecord disabled, before a preview is built.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        If btnRecord.Enabled Then
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Me.Cursor = Cursors.WaitCursor
                    FileRecord()
                Else
                    Exit Sub
                End If
            Catch
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            If btnRecord.Enabled Then Exit Sub
        End If

        ' The report is built exactly as for printing; only the output step differs.
        Dim rptManufactureWIP As ReportDocument = Nothing
        Try
            Dim strFilename As String = ""
            Dim datFormSets As New clFormsSets
            strFilename = datFormSets.ManWIP
            If Len(strFilename) = 0 Then Throw New FileNotFoundException("Manufacture Work In Progress Form Not Found.")

            rptManufactureWIP = New ReportDocument
            rptManufactureWIP.Load(strFilename, OpenReportMethod.OpenReportByTempCopy)

            '** Fill Report Data **
            Dim dsManufactureWIP As dsManufactureWIP = uFillData()

            '** Test Data **
            If dsManufactureWIP.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            '** Assign Report Data **
            rptManufactureWIP.SetDataSource(dsManufactureWIP)

            '** Assign Report Parameters **
            Dim sqcmdCompany As New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
            ' As in printing, the shared connection is opened only when closed and is left open.
            If mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Open()

            ' The same positional mapping of tblCompany columns as in printing; the two must be
            ' changed together.
            Using dreCompany As SqlClient.SqlDataReader = sqcmdCompany.ExecuteReader
                If Not dreCompany.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")
                dreCompany.Read()

                Dim cpvCoName As New ParameterValues()
                cpvCoName.AddValue(CStr(dreCompany(0)))
                rptManufactureWIP.ParameterFields("CoName").CurrentValues = cpvCoName

                Dim cpvCoAddress1 As New ParameterValues()
                cpvCoAddress1.AddValue(CStr(dreCompany(1)))
                rptManufactureWIP.ParameterFields("CoAddress1").CurrentValues = cpvCoAddress1

                Dim cpvCoAddress2 As New ParameterValues()
                cpvCoAddress2.AddValue(CStr(dreCompany(2)))
                rptManufactureWIP.ParameterFields("CoAddress2").CurrentValues = cpvCoAddress2

                Dim cpvCoCity As New ParameterValues()
                cpvCoCity.AddValue(CStr(dreCompany(3)))
                rptManufactureWIP.ParameterFields("CoCity").CurrentValues = cpvCoCity

                Dim cpvCoProvince As New ParameterValues()
                cpvCoProvince.AddValue(CStr(dreCompany(4)))
                rptManufactureWIP.ParameterFields("CoProvince").CurrentValues = cpvCoProvince

                Dim cpvCoPostal As New ParameterValues()
                cpvCoPostal.AddValue(CStr(dreCompany(5)))
                rptManufactureWIP.ParameterFields("CoPostal").CurrentValues = cpvCoPostal

                Dim cpvCoPhone As New ParameterValues()
                cpvCoPhone.AddValue(CStr(dreCompany(7)))
                rptManufactureWIP.ParameterFields("CoPhone1").CurrentValues = cpvCoPhone

                Dim cpvCoFax As New ParameterValues()
                cpvCoFax.AddValue(CStr(dreCompany(9))) 'Fax
                rptManufactureWIP.ParameterFields("CoFax").CurrentValues = cpvCoFax

                Dim cpvCoEmail As New ParameterValues()
                cpvCoEmail.AddValue(CStr(dreCompany(10))) 'Email
                rptManufactureWIP.ParameterFields("CoEmail").CurrentValues = cpvCoEmail

                Dim cpvCoCK As New ParameterValues()
                cpvCoCK.AddValue(CStr(dreCompany(11))) 'CK
                rptManufactureWIP.ParameterFields("CoCK").CurrentValues = cpvCoCK

                Dim cpvCoTax As New ParameterValues()
                cpvCoTax.AddValue(CStr(dreCompany(12))) 'Tax
                rptManufactureWIP.ParameterFields("CoVAT").CurrentValues = cpvCoTax

                dreCompany.Close()
            End Using
            '** Preview Report **
            Dim dlgPreview As New frmCrystalViewerCR(rptManufactureWIP, Nothing)
            ' The viewer is shown with this form's caption and bound to the loaded report.
            dlgPreview.Text = Me.Text
            dlgPreview.cvrReportView.ReportSource = rptManufactureWIP
            ' ShowDialog is modal, so the cleanup below runs only after the user closes the
            ' viewer.
            dlgPreview.ShowDialog(Me)

            Try
                If rptManufactureWIP IsNot Nothing Then rptManufactureWIP.Close()
                ' After the report is closed, the viewer's report control is disposed before the
                ' forced collection.
                dlgPreview.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            ' Error path for preview: close the report and ignore failures, then show the
            ' exception.
            Try : If rptManufactureWIP IsNot Nothing Then rptManufactureWIP.Close()
            Catch : End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

#Region "Journal / User Entered Events"

    ''' <summary>
    ''' The journal can be viewed only once the document is recorded.
    ''' </summary>
    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        If btnRecord.Enabled Then
            Try
                ' The exception is thrown and caught at once only so the message appears through
                ' the standard error dialog.
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try
            Exit Sub
        End If
        Try
            ' The instance is not kept; the handler relies on constructing clFormJEReport with the
            ' journal ID and document date.
            Dim f As New clFormJEReport(lngJournalID, dtpDocDate.Value, Me, Me.Text, False, False)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows who entered the document and when, read from tblManWIP by document number. The
    ''' document must already be recorded.
    ''' </summary>
    Private Sub btnUserEntered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, _
    mnuReportUserEntered.Click
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try
            Exit Sub
        End If
        Dim datUserInfo As frmUserEntered
        Try
            ' This handler opens the connection if needed and always closes it in Finally, even
            ' when it was already open on entry.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim sqlcmdUser As New SqlClient.SqlCommand
            With sqlcmdUser
                .Connection = mSystemVariables.cn
                .CommandText = "SELECT dteSystemDate, strUserName FROM tblManWIP " & _
                               "WHERE strWIPDocID = @SQDocID"
                ' The document number is passed as a parameter rather than joined into the SQL
                ' text.
                .Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            End With
            Using dreUser As SqlClient.SqlDataReader = sqlcmdUser.ExecuteReader
                ' No matching row raises NoDataFoundException. Together with the Exit Sub in the
                ' Catch, this means datUserInfo is always assigned when ShowDialog is reached.
                If Not dreUser.HasRows Then Throw New NoDataFoundException("User / Document not found.")
                dreUser.Read()

                ' Column order follows the SELECT: position 1 is the user name and position 0 the
                ' system date.
                datUserInfo = New frmUserEntered(CStr(dreUser(1)), CDate(dreUser(0)))

                dreUser.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
        ' The dialog opens only after the connection has been closed.
        datUserInfo.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Profit-centre allocation is offered only for a recorded document that AllowProfitCenterAlloc
    ''' accepts for this document number.
    ''' </summary>
    Private Sub btnCenters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCenters.Click
        If btnRecord.Enabled Then Exit Sub

        If AllowProfitCenterAlloc(txtDocNumber.Text) Then
            Try
                Try
                    ' blnCenterCalledByAuto and blnCenterAllocPerc are passed to clCentersAlloc
                    ' along with the journal ID and date. The instance itself is not kept.
                    Dim f As New clCentersAlloc(lngJournalID, dtpDocDate.Value, Me, blnCenterCalledByAuto, blnCenterAllocPerc)
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                End Try
            Finally
                ' The auto-call flag is cleared in Finally, so later manual clicks never pass it
                ' as set, even after an error.
                blnCenterCalledByAuto = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens project allocations for this document number as an issue-to-WIP allocation. The
    ''' document must be recorded.
    ''' </summary>
    Private Sub btnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProject.Click, mnuProjects.Click
        If btnRecord.Enabled Then Exit Sub
        Try
            Dim dlgProjects As New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.IssueWorkInProgress)
            dlgProjects.ShowDialog(Me)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

#Region "Tab Control Events"

    ''' <summary>
    ''' The form must clear successfully before a job is picked. Declining ClearForm leaves the
    ''' current document untouched.
    ''' </summary>
    Private Sub cmdFindJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindJob.Click

        If Not ClearForm(False) Then Exit Sub

        ' The picker opens on the date range last used, and both branches below save its range
        ' back for the next call.
        Dim dlgPick As New frmManufactureJobPicker(frmManufactureJobPicker.ManufactureType.Jobs, dtePickerStartDate, dtePickerEndDate, True)

        If dlgPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = dlgPick.dtpStart.Value
            dtePickerEndDate = dlgPick.dtpEnd.Value
            txtJobNumber.Text = dlgPick.strPickedDocNumber
            ' Components are loaded for every work centre, since the work-centre filter is empty.
            LoadJobComponents(dlgPick.strPickedDocNumber, "")

            '** Selected documents already exist in the documents table.
            '** Copy these to the temp document number.

            Dim dal As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            ' The search criteria set only the document number, so the job's attached document
            ' records are returned.
            Dim dlmDocument As New Global.Palladium.DAL.Document
            dlmDocument.strDocumentNumber = txtJobNumber.Text
            Dim lstDocument As List(Of Global.Palladium.DAL.Document) = dal.Documents_Search(dlmDocument)

            For Each doc In lstDocument
                ' Each match is re-saved under strTempGuid with lngDocumentID set to Nothing,
                ' which is 0 for a numeric field.
                doc.strDocumentNumber = strTempGuid
                doc.lngDocumentID = Nothing
                dal.Documents_Save(doc)
            Next

            ' Refreshes btnFiles with the paperclip images according to the files now stored under
            ' strTempGuid.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, _
                                                        mSysVariables.PL_CurrentConnectionString, _
                                                        btnFiles, _
                                                        My.Resources.Paperclip.ToBitmap(), _
                                                        My.Resources.PaperclipHot.ToBitmap())

        Else
            dtePickerStartDate = dlgPick.dtpStart.Value
            dtePickerEndDate = dlgPick.dtpEnd.Value
        End If
    End Sub

    Private Sub cboWorkCentre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWorkCentre.SelectedIndexChanged
        ' While blnLoadComponent is set, the change is ignored. Otherwise the job's components are
        ' reloaded filtered to the chosen work centre.
        If blnLoadComponent Then Exit Sub
        LoadJobComponents(txtJobNumber.Text, cboWorkCentre.Text)
    End Sub

    ''' <summary>
    ''' Moves focus to the grid on the newly selected tab. Tabs other than the four grid tabs are
    ''' ignored.
    ''' </summary>
    Private Sub tcJobComp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcJobComp.SelectedIndexChanged
        Try
            If tcJobComp.SelectedTab Is tpgInventory Then
                SetFocusOnGrids(flxInventory, True)
            ElseIf tcJobComp.SelectedTab Is tpgLabour Then
                SetFocusOnGrids(flxLabour, True)
            ElseIf tcJobComp.SelectedTab Is tpgMachinery Then
                SetFocusOnGrids(flxMachinery, True)
            ElseIf tcJobComp.SelectedTab Is tpgOverheads Then
                SetFocusOnGrids(flxOverheads, True)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

#Region "Auto Fill"

    ''' <summary>
    ''' For each data row whose column 9 is zero, column 8 is set to column 6 minus column 7,
    ''' floored at zero. For example, 10 and 4 gives 6, while 3 and 5 gives 0. The row's bin items
    ''' are then fetched and the column-8 edit logic is run.
    ''' </summary>
    Private Sub btnAutoFillInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoFillInv.Click
        ' Commits any cell still being edited so the loop reads its value.
        flxInventory.FinishEditing()

        ' Row 0 is the header row, so the loop starts at 1.
        For i = 1 To flxInventory.Rows.Count - 1
            If CDec(flxInventory.Item(i, 9)) = 0D Then
                Try
                    If CDec(flxInventory.Item(i, 6) - flxInventory.Item(i, 7)) < 0D Then
                        flxInventory.Item(i, 8) = 0D
                    Else
                        flxInventory.Item(i, 8) = CDec(flxInventory.Item(i, 6) - flxInventory.Item(i, 7))
                    End If

                    ' Columns 2 and 4 and the row index are passed to getAllBinItems with an empty
                    ' final argument.
                    Call getAllBinItems(flxInventory.Item(i, 2), _
                       flxInventory.Item(i, 4), _
                       i, "")

                    ' Runs the same after-edit handling a user edit of column 8 would trigger.
                    Call FlxAfterEdit(8, i, False)
                Catch
                    ' Any conversion or lookup failure for the row leaves column 8 at zero.
                    flxInventory.Item(i, 8) = 0D
                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' The all-fill button on any tab fires the four per-tab fill buttons in order: inventory,
    ''' labour, machinery, overheads.
    ''' </summary>
    Private Sub btnAutoFillAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoFillAllInv.Click, _
                                                                                                         btnAutoFillAllLab.Click, _
                                                                                                         btnAutoFillAllMach.Click, _
                                                                                                         btnAutoFillAllOver.Click
        btnAutoFillInv.PerformClick()
        btnAutoFillLab.PerformClick()
        btnAutoFillMach.PerformClick()
        btnAutoFillOver.PerformClick()
    End Sub

#End Region

#Region "Inventory Tab"

#Region "Form Grid"

    Private Sub flxInventory_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxInventory.AfterEdit
        ' Routes the user's edit to the shared after-edit logic, then records Tab in _lastKeys.
        FlxAfterEdit(e.Col, e.Row, False)
        _lastKeys = Keys.Tab
    End Sub

    Private Sub btnViewImages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnViewImages.Click
        ' Images are shown only when the current row's column 2 is not empty.
        If Not CStr(flxInventory.Item(flxInventory.Row, 2)).Length = 0 Then Call ImageDisplay(CStr(flxInventory.Item(flxInventory.Row, 2)))
    End Sub

    Private Sub flxInventory_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxInventory.BeforeEdit
        ' Column 4 is locked on rows whose column 0 is positive. A value that cannot be converted
        ' leaves the edit allowed.
        If e.Col = 4 Then
            Try
                If CInt(flxInventory.Item(e.Row, 0)) > 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If

        If e.Col = 9 Then
            Try
                ' Column 9 is locked when column 0 is positive and column 7 is zero. Because And
                ' evaluates both conversions, a failure in either one allows the edit.
                If CInt(flxInventory.Item(e.Row, 0)) > 0 And CDec(flxInventory.Item(e.Row, 7)) = 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If

        If e.Col = 14 Then
            Try
                ' Column 14 can be edited only when column 8 or column 9 is non-zero.
                If CDec(flxInventory.Item(e.Row, 8)) = 0 And CDec(flxInventory.Item(e.Row, 9)) = 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If

        If e.Col = 13 Then
            ' Column 13 is locked whenever bin use is switched off in system settings.
            If mSystemVariables.PL_BinAllow = False Then e.Cancel = True
        End If
    End Sub

#End Region

#End Region


End Class
End Namespace
