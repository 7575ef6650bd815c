' Prints, previews or exports to PDF the Crystal Reports document for the current inventory
' adjustment, and opens center allocation for it. The print and preview handlers first offer to
' record an unrecorded document through FileRecord, and go on to output only once btnRecord is
' disabled. Each output path picks a report template from clFormsSets by AdjustmentType. It binds
' data from uFillData, or from uFillDataBTO for branch transfer orders, and fills company
' parameters from the first tblCompany row read over the shared connection cn. Branch transfer
' orders also get document header parameters and the recording user. The PDF export handles
' internal requisitions only and returns the path it wrote.
Imports System.Data.SqlClient
Imports System.IO
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports DevExpress.XtraRichEdit

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region "Menu Controls"


    ''' <summary>
    ''' Shared by the menu item, the split button's main part and the toolbar print entry, so every
    ''' print route runs the same record-then-print sequence.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuFilePrint.Click, bmnuPrintMain.ButtonClick, bmnuPrint.Click

        ' Re-entrancy guard: both the flag and the "Record" tag are set while FileRecord runs, so
        ' a second click during recording is ignored.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        ' An enabled Record button means the document is not yet recorded; the user must agree to
        ' record it before anything is printed.
        If btnRecord.Enabled = True Then
            ' The empty Catch swallows any exception from FileRecord. The Finally block, which
            ' also runs on the Exit Sub after a "No" answer, always restores the cursor, the flag
            ' and the tag.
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
        End If

        ' Printing continues only when btnRecord is disabled. If the user declined, or FileRecord
        ' left the button enabled, the handler stops here without printing.
        If btnRecord.Enabled Then Exit Sub

        Dim cr As ReportDocument = Nothing
        Try
            Dim strFileName As String = ""
            Dim clForms As clFormsSets = New clFormsSets

            ' Any document type other than the three named ones uses the general adjustment
            ' template.
            Select Case AdjustmentType
                Case mEnums.PL_AdjustmentDocType.InternalRequisition
                    strFileName = clForms.InvIntReq

                Case mEnums.PL_AdjustmentDocType.IssueRequisition
                    strFileName = clForms.InvIssReq

                Case mEnums.PL_AdjustmentDocType.BranchTransferOrder
                    strFileName = clForms.InvBTO

                Case Else
                    strFileName = clForms.InvADJ

            End Select

            ' An empty template path ends the print with a FileNotFoundException naming the form
            ' type. The outer Catch turns that exception into an error dialog.
            If Len(strFileName) = 0 Then
                Select Case AdjustmentType
                    Case mEnums.PL_AdjustmentDocType.InternalRequisition
                        Throw New FileNotFoundException("Inventory Internal Requisition Form Not Found.")
                    Case mEnums.PL_AdjustmentDocType.IssueRequisition
                        Throw New FileNotFoundException("Inventory Issue Requisition Form Not Found.")
                    Case mEnums.PL_AdjustmentDocType.BranchTransferOrder
                        ' For branch transfer orders the path is read from clFormsSets a second
                        ' time. The exception is thrown only if it is still empty; otherwise the
                        ' Exit Sub below ends the handler without printing.
                        strFileName = clForms.InvBTO
                        If Len(strFileName) = 0 Then
                            Throw New FileNotFoundException("Branch Transfer Order Form Not Found.")
                        End If
                    Case Else
                        Throw New FileNotFoundException("Inventory Adjustment Form Not Found.")

                End Select

                Exit Sub
            End If

            cr = New ReportDocument()
            Dim ds As dsStockCount

            ' OpenReportByTempCopy makes the engine work on a temporary copy of the template file
            ' rather than on the file itself.
            cr.Load(strFileName, OpenReportMethod.OpenReportByTempCopy)

            ' Stock documents and branch transfer orders use different typed datasets. A first
            ' table with zero rows cancels the report through NoDataFoundException.
            If AdjustmentType <> mEnums.PL_AdjustmentDocType.BranchTransferOrder Then
                ds = uFillData()
                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cr.SetDataSource(CType(ds, DataSet))
            Else
                Dim dsBTO As dsInvBranchTransferOrder
                dsBTO = uFillDataBTO()
                If dsBTO.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cr.SetDataSource(CType(dsBTO, DataSet))
            End If

            Dim cmd As SqlCommand
            Dim dtr As SqlDataReader
            Dim oPVs As ParameterValues

            ' Company details come from the first row of tblCompany. cn is opened only if closed
            ' and is left open afterwards for the later queries and other form code.
            cmd = New SqlCommand("SELECT * FROM tblCompany", cn)
            If cn.State = ConnectionState.Closed Then cn.Open()
            dtr = cmd.ExecuteReader

            Using dtr
                ' An empty company table cancels the report instead of letting the parameter loop
                ' fail on Read.
                If dtr.HasRows = False Then
                    Throw New NoDataFoundException("Company Info is Missing.")
                End If

                dtr.Read()

                oPVs = New ParameterValues
                ' Columns are read by ordinal: 0 to 5, then 7, 9, 10, 11 and 12; ordinals 6 and 8
                ' are skipped. CStr on a DBNull column throws, which cancels the print through the
                ' outer Catch.
                oPVs.AddValue(CStr(dtr(0)))
                cr.ParameterFields("CoName").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(1)))
                cr.ParameterFields("CoAddress1").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(2)))
                cr.ParameterFields("CoAddress2").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(3)))
                cr.ParameterFields("CoCity").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(4)))
                cr.ParameterFields("CoProvince").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(5)))
                cr.ParameterFields("CoPostal").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(7)))
                cr.ParameterFields("CoPhone1").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(9)))
                cr.ParameterFields("CoFax").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(10)))
                cr.ParameterFields("CoEmail").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(11)))
                cr.ParameterFields("CoCK").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(12)))
                cr.ParameterFields("CoVAT").CurrentValues = oPVs

                oPVs = New ParameterValues
                ' IsUnitCost passes the current user's InvShowItemCost setting to the report.
                oPVs.AddValue(PL_oCurrentUser.InvShowItemCost)
                cr.ParameterFields("IsUnitCost").CurrentValues = oPVs

                ' The explicit Close is redundant with the Using block, which disposes the reader
                ' anyway; it frees cn for the next command.
                dtr.Close()
            End Using

            ' Only branch transfer orders take header parameters from the form controls and the
            ' stored user name.
            If AdjustmentType = mEnums.PL_AdjustmentDocType.BranchTransferOrder Then
                Dim cmdBTO As SqlCommand
                cmdBTO = New SqlCommand("SELECT strUserName FROM tblInvTrfOrdDoc WHERE strInvTrfOrdDocID = @SQDocID", cn)
                cmdBTO.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                ' ExecuteScalar returns Object and is converted to String implicitly. When no row
                ' matches the document number, user is Nothing.
                Dim user As String = cmdBTO.ExecuteScalar()

                oPVs = New ParameterValues
                oPVs.AddValue(lblDocNumber.Text)
                cr.ParameterFields("DocNumber").CurrentValues = oPVs

                oPVs = New ParameterValues
                ' CDate parses the date picker's displayed text with the current culture, so the
                ' DocDate value depends on the picker's display format.
                oPVs.AddValue(CDate(dtpBuildDate.Text))
                cr.ParameterFields("DocDate").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(cboLocation.Text)
                cr.ParameterFields("Location").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(cboToLoc.Text)
                cr.ParameterFields("LocationTo").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(txtComment.Text)
                cr.ParameterFields("Reference").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(user)
                cr.ParameterFields("UserName").CurrentValues = oPVs
            End If

            ' A configured printer name per document type overrides the report's printer. A name
            ' the engine rejects is rethrown as InvalidPrinterException carrying that name; an
            ' empty name leaves the printer unchanged.
            Select Case AdjustmentType
                Case mEnums.PL_AdjustmentDocType.InternalRequisition
                    If Len(clForms.PrinterInvIntReq) > 0 Then
                        Try
                            cr.PrintOptions.PrinterName = clForms.PrinterInvIntReq
                        Catch ex As Exception
                            Throw New InvalidPrinterException(clForms.PrinterInvIntReq)  '2008-FEB-29'
                        End Try
                    End If

                Case mEnums.PL_AdjustmentDocType.IssueRequisition
                    If Len(clForms.PrinterInvIssReq) > 0 Then
                        Try
                            cr.PrintOptions.PrinterName = clForms.PrinterInvIssReq
                        Catch ex As Exception
                            Throw New InvalidPrinterException(clForms.PrinterInvIssReq)  '2008-FEB-29'
                        End Try
                    End If

                Case mEnums.PL_AdjustmentDocType.BranchTransferOrder
                    If Len(clForms.PrinterInvBTO) > 0 Then
                        Try
                            cr.PrintOptions.PrinterName = clForms.PrinterInvBTO
                        Catch ex As Exception
                            Throw New InvalidPrinterException(clForms.PrinterInvBTO)  '2008-FEB-29'
                        End Try
                    End If

                Case Else
                    If Len(clForms.PrinterINVADJ) > 0 Then
                        Try
                            cr.PrintOptions.PrinterName = clForms.PrinterINVADJ
                        Catch ex As Exception
                            Throw New InvalidPrinterException(clForms.PrinterINVADJ) '2008-FEB-29'
                        End Try
                    End If

            End Select

            ' Prints one collated copy; start and end pages of 0 print all pages.
            cr.PrintToPrinter(1, True, 0, 0)

            Try
                If Not cr Is Nothing Then cr.Close()
                ' Cleanup errors are ignored so a successful print never reports a failure from
                ' closing the report.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                'Do nothing
            End Try

        Catch ex As Exception
            ' On any failure the report is closed inside its own Try, so a Close error cannot hide
            ' the original exception shown in the dialog.
            Try
                If Not cr Is Nothing Then cr.Close()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same record-then-output sequence as the print handler, but shows the report in a
    ''' modal viewer instead of sending it to a printer.
    ''' </summary>
    Private Sub mnuFilePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles mnuFilePreview.Click, bmnuPreview.Click

        ' Same guard as printing: an in-progress recording blocks a second preview click.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        If btnRecord.Enabled = True Then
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
        End If

        ' As with printing, preview continues only after recording has disabled btnRecord.
        If btnRecord.Enabled = True Then Exit Sub

        Dim cr As ReportDocument = Nothing
        Try
            Dim strFileName As String = ""
            Dim clForms As clFormsSets = New clFormsSets

            ' Unlike the print handler, each document type checks its own template path and throws
            ' at once when it is empty.
            Select Case AdjustmentType
                Case mEnums.PL_AdjustmentDocType.InternalRequisition
                    strFileName = clForms.InvIntReq
                    If Len(strFileName) = 0 Then
                        Throw New FileNotFoundException("Inventory Internal Requisition Form Not Found.")
                    End If

                Case mEnums.PL_AdjustmentDocType.IssueRequisition
                    strFileName = clForms.InvIssReq
                    If Len(strFileName) = 0 Then
                        Throw New FileNotFoundException("Inventory Issue Requisition Form Not Found.")
                    End If

                Case mEnums.PL_AdjustmentDocType.BranchTransferOrder
                    strFileName = clForms.InvBTO
                    If Len(strFileName) = 0 Then
                        Throw New FileNotFoundException("Branch Transfer Order Form Not Found.")
                    End If

                Case Else
                    strFileName = clForms.InvADJ
                    If Len(strFileName) = 0 Then
                        Throw New FileNotFoundException("Inventory Adjustment Form Not Found.")
                    End If

            End Select

            cr = New ReportDocument()
            Dim ds As dsStockCount

            cr.Load(strFileName, OpenReportMethod.OpenReportByTempCopy)

            ' Data binding and the blank-report check match the print path exactly.
            If AdjustmentType <> mEnums.PL_AdjustmentDocType.BranchTransferOrder Then
                ds = uFillData()
                If ds.Tables(0).Rows.Count = 0 Then Throw New Global.Palladium.Common.Helpers.NoDataFoundException("The report requested was blank and therefore cancelled.")
                cr.SetDataSource(CType(ds, DataSet))
            Else
                Dim dsBTO As dsInvBranchTransferOrder
                dsBTO = uFillDataBTO()
                If dsBTO.Tables(0).Rows.Count = 0 Then Throw New Global.Palladium.Common.Helpers.NoDataFoundException("The report requested was blank and therefore cancelled.")
                cr.SetDataSource(CType(dsBTO, DataSet))
            End If

            Dim cmd As SqlCommand
            Dim dtr As SqlDataReader
            Dim oPVs As ParameterValues

            ' Company parameters use the same column ordinals as the print path, so any change to
            ' tblCompany's column order affects both methods.
            cmd = New SqlCommand("SELECT * FROM tblCompany", cn)
            If cn.State = ConnectionState.Closed Then cn.Open()
            dtr = cmd.ExecuteReader

            Using dtr
                If dtr.HasRows = False Then
                    Throw New Global.Palladium.Common.Helpers.NoDataFoundException("Company Info is Missing.")
                End If

                dtr.Read()

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(0)))
                cr.ParameterFields("CoName").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(1)))
                cr.ParameterFields("CoAddress1").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(2)))
                cr.ParameterFields("CoAddress2").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(3)))
                cr.ParameterFields("CoCity").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(4)))
                cr.ParameterFields("CoProvince").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(5)))
                cr.ParameterFields("CoPostal").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(7)))
                cr.ParameterFields("CoPhone1").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(9)))
                cr.ParameterFields("CoFax").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(10)))
                cr.ParameterFields("CoEmail").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(11)))
                cr.ParameterFields("CoCK").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CStr(dtr(12)))
                cr.ParameterFields("CoVAT").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(mSystemVariables.PL_oCurrentUser.InvShowItemCost)
                cr.ParameterFields("IsUnitCost").CurrentValues = oPVs

                dtr.Close()
            End Using

            If AdjustmentType = mEnums.PL_AdjustmentDocType.BranchTransferOrder Then
                Dim cmdBTO As SqlCommand
                cmdBTO = New SqlCommand("SELECT strUserName FROM tblInvTrfOrdDoc WHERE strInvTrfOrdDocID = @SQDocID", cn)
                cmdBTO.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                ' Same user lookup by document number as in the print path; a missing row leaves
                ' the UserName parameter as Nothing.
                Dim user As String = cmdBTO.ExecuteScalar()

                oPVs = New ParameterValues
                oPVs.AddValue(lblDocNumber.Text)
                cr.ParameterFields("DocNumber").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(CDate(dtpBuildDate.Text))
                cr.ParameterFields("DocDate").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(cboLocation.Text)
                cr.ParameterFields("Location").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(cboToLoc.Text)
                cr.ParameterFields("LocationTo").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(txtComment.Text)
                cr.ParameterFields("Reference").CurrentValues = oPVs

                oPVs = New ParameterValues
                oPVs.AddValue(user)
                cr.ParameterFields("UserName").CurrentValues = oPVs
            End If


            ' The viewer gets the same report object as its source, so the report must stay open
            ' until the dialog closes.
            Dim vwr As frmCrystalViewerCR = New frmCrystalViewerCR(cr, Nothing)

            vwr.Text = Me.Text
            vwr.cvrReportView.ReportSource = cr
            ' ShowDialog blocks until the user closes the viewer; only then does the cleanup below
            ' close the report.
            vwr.ShowDialog(Me)

            'clean up
            Try
                ' The report is closed before the viewer control is disposed, and any error from
                ' either step is ignored.
                If Not cr Is Nothing Then cr.Close()
                vwr.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                'Do nothing
            End Try

        Catch ex As Exception
            Try
                If Not cr Is Nothing Then cr.Close()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    'Exports the internal requisition report to a PDF file and returns its path
    Private Function GeneratePDFForInternalRequisition() As String
        ' Stays empty, and is returned as an empty string, when the document is not an internal
        ' requisition.
        Dim strFile As String = ""

        ' Only internal requisitions are exported; other adjustment types skip straight to the
        ' return.
        If AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisition Then

            Dim clForms As clFormsSets = New clFormsSets
            Dim strFileName As String = ""

            strFileName = clForms.InvIntReq
            ' This check runs before the Try block, so no report object exists yet to release. The
            ' exception goes straight to the caller, because this function has no Catch.
            If Len(strFileName) = 0 Then
                Throw New FileNotFoundException("Inventory Internal Requisition Form Not Found.")
            End If

            Dim cr As ReportDocument = New ReportDocument()
            Try
                cr.Load(strFileName, OpenReportMethod.OpenReportByTempCopy)

                ' A blank dataset or a missing company row throws to the caller; the Finally block
                ' still closes and disposes the report.
                Dim ds As dsStockCount = uFillData()
                If ds.Tables(0).Rows.Count = 0 Then Throw New Global.Palladium.Common.Helpers.NoDataFoundException("The report requested was blank and therefore cancelled.")

                cr.SetDataSource(CType(ds, DataSet))

                Dim cmd As SqlCommand = New SqlCommand("SELECT * FROM tblCompany", cn)
                If cn.State = ConnectionState.Closed Then cn.Open()
                Dim dtr As SqlDataReader = cmd.ExecuteReader

                Using dtr
                    If dtr.HasRows = False Then
                        Throw New Global.Palladium.Common.Helpers.NoDataFoundException("Company Info is Missing.")
                    End If

                    dtr.Read()

                    Dim oPVs As ParameterValues = New ParameterValues
                    oPVs.AddValue(CStr(dtr(0)))
                    cr.ParameterFields("CoName").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(1)))
                    cr.ParameterFields("CoAddress1").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(2)))
                    cr.ParameterFields("CoAddress2").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(3)))
                    cr.ParameterFields("CoCity").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(4)))
                    cr.ParameterFields("CoProvince").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(5)))
                    cr.ParameterFields("CoPostal").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(7)))
                    cr.ParameterFields("CoPhone1").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(9)))
                    cr.ParameterFields("CoFax").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(10)))
                    cr.ParameterFields("CoEmail").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(11)))
                    cr.ParameterFields("CoCK").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(CStr(dtr(12)))
                    cr.ParameterFields("CoVAT").CurrentValues = oPVs

                    oPVs = New ParameterValues
                    oPVs.AddValue(PL_oCurrentUser.InvShowItemCost)
                    cr.ParameterFields("IsUnitCost").CurrentValues = oPVs

                    dtr.Close()
                End Using

                ' The file is named after the document number in the user's Internet cache folder.
                ' For document "IR100" the path ends in "\IR100.pdf".
                strFile = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & lblDocNumber.Text & ".pdf"
                ' Exports the fully parameterised report to that path as PDF; no printer settings
                ' apply on this path.
                cr.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, strFile)
            Finally
                ' Runs on success and failure alike, so the temporary template copy is always
                ' released.
                cr.Close()
                cr.Dispose()
            End Try
        End If

        ' Returns the written PDF path, or an empty string when nothing was exported.
        Return strFile
    End Function

#End Region

#Region "Center Allocation"

    ''' <summary>
    ''' Keeps the toolbar Centers button enabled exactly when the menu item is, so both entry points
    ''' change state together.
    ''' </summary>
    Private Sub mnuAdjCenters_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdjCenters.EnabledChanged
        btnCenters.Enabled = mnuAdjCenters.Enabled
    End Sub

    Private Sub mnuAdjCenters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdjCenters.Click, btnCenters.Click
        ' Center allocation needs a recorded document, so it is refused while btnRecord is still
        ' enabled.
        If btnRecord.Enabled Then Exit Sub

        ' AllowProfitCenterAlloc decides by document number whether this document may be allocated
        ' at all.
        If AllowProfitCenterAlloc(lblDocNumber.Text) Then
            Try
                ' The instance is not kept after construction, so the allocation work runs within
                ' the clCentersAlloc constructor using the journal ID, the document date, this
                ' form and both flags.
                Dim oCentersAlloc As New clCentersAlloc(lngJournalID, dtpBuildDate.Value, Me, blnCenterCalledByAuto, blnCenterAllocPerc)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                ' The auto-call flag is cleared whether allocation succeeded or failed, so the
                ' next click is treated as a manual call.
                blnCenterCalledByAuto = False
            End Try
        End If

    End Sub

#End Region

End Class
End Namespace
