' Builds an inventory requisition report from options chosen in a modal setup dialog, shows it in
' an ActiveReports viewer, and exports it to PDF, Word or Excel. Load and the Redo button both
' lead to RefreshForm. RefreshForm assembles a SQL query from the dialog's mode and filter
' choices, fills a dsInvIssue dataset and loads one of three section reports into Viewer1. The
' same dataset also feeds a second, export-only copy built by LoadReportToExport, whose text
' controls do not wrap and whose PageStart handler hides sections page by page; Excel output uses
' that copy, while PDF and Word use the displayed document. Every branch that chooses a report
' type reads the same two option flags, optIssueReq and optFilterByProfitCenter, so RefreshForm,
' LoadReportToExport and RemovePageHeader must stay in agreement.
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Export.Excel
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvOpenReq
    ''' <summary>
    ''' Setup dialog, stored only after it is first confirmed with OK. It is Nothing until then, and
    ''' RefreshForm treats that as the signal to open the dialog. Keeping the same instance means
    ''' its controls still hold the user's previous choices when Redo shows it again.
    ''' </summary>
    Dim OptionsForm As NorreLio.PalladiumEnterprise.frmRptInvOpenReqSetup
    ''' <summary>
    ''' Displayed reports: arOpenReq serves open-requisition mode, arOpenReqIssue serves issue mode,
    ''' and arOpenReqIssueCenter serves issue mode filtered by profit center. Each run loads only
    ''' one of them into the viewer.
    ''' </summary>
    Dim aReport As arOpenReq
    Dim aReport1 As arOpenReqIssue
    Dim aReport2 As arOpenReqIssueCenter
    ''' <summary>
    ''' Number of pages RemovePageHeader has seen during the current export run. It is reset to zero
    ''' before each run so that the first page can be told apart from the rest.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copies built by LoadReportToExport. That method clears all three and then creates
    ''' exactly one, so the Excel handlers can find it by testing the fields in turn.
    ''' </summary>
    Dim aReportExport As arOpenReq
    Dim aReport1Export As arOpenReqIssue
    Dim aReport2Export As arOpenReqIssueCenter

    Private Sub frm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Drops the displayed reports, disposes the viewer, then runs pending finalizers and a
            ' collection. Any exception during this teardown is swallowed, so closing the form
            ' cannot fail here.
            If aReport IsNot Nothing Then aReport = Nothing
            If aReport1 IsNot Nothing Then aReport1 = Nothing
            If aReport2 IsNot Nothing Then aReport2 = Nothing

            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnHome_Click(sender As System.Object, e As EventArgs) Handles btnHome.Click
        ' Restores the main application window if it is minimized and brings it to the front; this
        ' form stays open.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click
        ' The first call creates the setup dialog. Later calls reuse the stored one with isRedo
        ' set, so the earlier selections appear again.
        Dim TempOptionsForm As NorreLio.PalladiumEnterprise.frmRptInvOpenReqSetup
        If OptionsForm Is Nothing Then
            TempOptionsForm = New NorreLio.PalladiumEnterprise.frmRptInvOpenReqSetup
        Else
            TempOptionsForm = OptionsForm
            TempOptionsForm.isRedo = True
        End If

        If TempOptionsForm.ShowDialog(Me) <> DialogResult.OK Then
            ' On Cancel, this form closes only when there is nothing to fall back on: no dialog
            ' was ever confirmed, or the viewer holds no pages. Otherwise the current report stays
            ' on screen.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                ' Releases the previous report objects before RefreshForm creates fresh ones.
                If aReport IsNot Nothing Then aReport = Nothing
                If aReport1 IsNot Nothing Then aReport1 = Nothing
                If aReport2 IsNot Nothing Then aReport2 = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception
            End Try

            ' The dialog is stored only after OK, so cancelling the very first dialog leaves
            ' OptionsForm as Nothing.
            OptionsForm = TempOptionsForm
            RefreshForm()
        End If
    End Sub

    Private Sub frmRptInvOpenReq_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try
            ' Gives the viewer's built-in ToolStrip a custom background color. Failures are
            ' ignored so that the report still loads.
            For Each frmToolStrip As Control In Viewer1.Controls
                If TypeOf frmToolStrip Is ToolStrip Then
                    frmToolStrip.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch ex As Exception
        End Try

        ' On first load OptionsForm is Nothing, so RefreshForm goes through the Redo button and
        ' shows the setup dialog first.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Runs one report cycle: build the query for the chosen mode and filter, fill the dataset,
    ''' build the export copy, then load the matching displayed report. There are two modes, issue
    ''' requisitions (optIssueReq) and open requisitions (optOpenReq). Each filter option adds a
    ''' condition on the chosen names and may replace the GroupByName column, which the reports
    ''' group and sort by.
    ''' </summary>
    Sub RefreshForm()
        ' The Redo click shows the dialog, and on OK it calls back into this method with
        ' OptionsForm set. Exit Sub stops this outer call from running on with no options.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        Try
            ' The shared connection cn is opened only when needed, and the Finally block closes it
            ' whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arOpenReq()
            aReport1 = New arOpenReqIssue()
            aReport2 = New arOpenReqIssueCenter()
            Dim dsSales As New dsInvIssue
            Dim cmd As New SqlClient.SqlCommand
            ' Uses the application-wide report timeout, because report queries can run long.
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn
            Dim strSQL As String = ""
            Dim strSQLMain As String = ""
            Dim strSQLFrom As String = ""
            Dim strSQLWhere As String = ""
            Dim ReportBy As String = ""
            Dim strSQLGroupByFlds As String = ""

            ' Issue mode reads issue documents and their detail lines, putting the budgeted
            ' (requisition) quantity next to the issued quantity.
            If OptionsForm.optIssueReq.Checked = True Then
                strSQLMain = "SELECT tblInv.strPartNumber AS InvPartNumber," & _
                             "tblInvIssReqDoc.strInvIssReqDocID AS DocumentNumber, " & _
                             " tblInvIssReqDoc.strLocName AS Location, tblInv.strDesc AS InvDescription, " & _
                             "ISNULL(tblInvIssReqDocDT.decBudgetQty, 0) AS RequisitionQty, " & _
                             "ISNULL(tblInvIssReqDocDT.decQty, 0) AS IssueQty, " & _
                             "ISNULL(tblInvIssReqDocDT.decUnitCost, 0) AS UnitCost, " & _
                             "ISNULL(tblInvIssReqDocDT.decAmount, 0) AS Amount, " & _
                             "ISNULL(tblInvIssReqDocDT.strNonBudgetRefNo,'') AS Reference  "

                strSQLFrom = " FROM tblInvIssReqDocDT INNER JOIN " & _
                             "tblInvIssReqDoc ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDoc.strInvIssReqDocID INNER JOIN " & _
                             "tblInv  ON tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber  "

                ' By default, issue mode groups by employee name. The employee on the document
                ' header wins over the one on the detail line, and '<< No Employee >>' is used
                ' when neither is set. The location, department and item filters keep this
                ' grouping, and the approver and profit-center filters replace it.
                strSQLGroupByFlds = ",(CASE WHEN tblInvIssReqDoc.strEmpNumber IS NOT NULL THEN " & _
                                        "(SELECT strEmpName FROM tblEmployees WHERE strEmpNumber = tblInvIssReqDoc.strEmpNumber) " & _
                                    "WHEN tblInvIssReqDocDT.strEmpNumber IS NOT NULL THEN " & _
                                        "(SELECT strEmpName FROM tblEmployees WHERE strEmpNumber = tblInvIssReqDocDT.strEmpNumber)	" & _
                                    "ELSE '<< No Employee >>' " & _
                                    "END) AS GroupByName "

                strSQLWhere = " WHERE (tblInvIssReqDoc.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate) "

                ' Keeps only over-budget lines: the budget quantity must be non-zero and the
                ' issued quantity must exceed it. For example, budget 5 and issued 7 gives 7 - 5 =
                ' 2 > 0, so the line is kept; a budget of 0 is excluded however much was issued.
                If OptionsForm.chkOverBudgetItems.Checked = True Then strSQLWhere &= " AND " & _
                            "(ISNULL(tblInvIssReqDocDT.decBudgetQty, 0) <> 0 AND " & _
                            "(ISNULL(tblInvIssReqDocDT.decQty, 0) - ISNULL(tblInvIssReqDocDT.decBudgetQty, 0)) > 0)"

                ' Each filter tests a column against @SQReqNr, which holds the chosen names joined
                ' by commas and is split by fnSplitStringAsTable with ',' as the separator.
                ' ReportBy becomes the prefix of the report's date caption.
                If OptionsForm.optFilterByLocation.Checked = True Then
                    strSQLWhere &= "AND tblInvIssReqDoc.strLocName IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) "
                    ReportBy = "by Location "
                ElseIf OptionsForm.optFilterByEmp.Checked = True Then
                    ' ISNULL turns a missing employee into the placeholder text, so choosing '<<
                    ' No Employee >>' in the list matches rows that have no employee. A row
                    ' matches when either the header employee or the detail employee is in the
                    ' list.
                    strSQLWhere &= "AND (" & _
                                    "ISNULL(tblInvIssReqDoc.strEmpNumber,'<< No Employee >>') IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) " & _
                                    "OR ISNULL(tblInvIssReqDocDT.strEmpNumber,'<< No Employee >>') IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ',')))" & _
                                   ") "
                    ReportBy = "by Employee "
                    strSQLGroupByFlds = ",(CASE WHEN tblInvIssReqDoc.strEmpNumber IS NOT NULL THEN " & _
                                            "(SELECT strEmpName FROM tblEmployees WHERE strEmpNumber = tblInvIssReqDoc.strEmpNumber) " & _
                                        "WHEN tblInvIssReqDocDT.strEmpNumber IS NOT NULL THEN " & _
                                            "(SELECT strEmpName FROM tblEmployees WHERE strEmpNumber = tblInvIssReqDocDT.strEmpNumber)	" & _
                                        "ELSE '<< No Employee >>' " & _
                                        "END) AS GroupByName "

                ElseIf OptionsForm.optFilterByDept.Checked = True Then
                    ' Department numbers are compared as text items produced by the split
                    ' function.
                    strSQLWhere &= "AND tblInvIssReqDoc.intDept IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) "
                    ReportBy = "by Department "

                ElseIf OptionsForm.optFilterByApprover.Checked = True Then
                    ' The approver filter builds the complete statement here. It reaches
                    ' tblIRApprovalTracking through the internal requisition that shares the issue
                    ' document's ID, and it groups by approver username. Because strSQL is no
                    ' longer empty, the composition step after the filters is skipped, so the
                    ' strSQLMain, strSQLFrom and strSQLWhere built above are not used on this
                    ' path.
                    strSQL = "SELECT tblInv.strPartNumber AS InvPartNumber, " & _
                            "tblInvIssReqDoc.strInvIssReqDocID AS DocumentNumber, " & _
                            "tblInvIssReqDoc.strLocName AS Location, tblInv.strDesc AS InvDescription, " & _
                            "ISNULL(tblInvIssReqDocDT.decReqQty,0) AS RequisitionQty, " & _
                            "ISNULL(tblInvIssReqDocDT.decQty,0) AS IssueQty, " & _
                            "ISNULL(tblInvIssReqDocDT.decUnitCost,0) AS UnitCost, " & _
                            "ISNULL(tblInvIssReqDocDT.decAmount,0) AS Amount," & _
                            "tblIRApprovalTracking.strApproverUsername AS GroupByName  " & _
                            "FROM tblInvIssReqDocDT INNER JOIN " & _
                            "tblInvIntReqDoc ON tblInvIntReqDoc.strInvIssReqDocID = " & _
                            " tblInvIssReqDocDT.strInvIssReqDocID INNER JOIN " & _
                            "tblInv ON tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber INNER JOIN " & _
                            "tblInvIssReqDoc ON tblInvIssReqDocDT.strInvIssReqDocID = " & _
                            "tblInvIssReqDoc.strInvIssReqDocID INNER JOIN " & _
                            "tblIRApprovalTracking ON tblIRApprovalTracking.strReqInvDocID = " & _
                            "tblInvIntReqDoc.strInvIntReqDocID  " & _
                            "WHERE (tblInvIssReqDoc.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate) AND " & _
                            "tblIRApprovalTracking.strApproverUsername " & _
                            "IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) "
                    ReportBy = "by Approver "

                ElseIf OptionsForm.optFilterByItems.Checked = True Then
                    strSQLWhere &= "AND tblInv.strPartNumber IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) "
                    ReportBy = "by Item "

                ElseIf OptionsForm.optFilterByProfitCenter.Checked = True Then
                    ' get the level as separate strings
                    Dim arrCC() As String
                    ' Splits the level path in txtLevel on backslashes. The number of parts
                    ' decides which tblCenters level the selected names are matched against. With
                    ' blank text, arrCC stays Nothing and the names are matched against level 1.
                    If String.IsNullOrWhiteSpace(OptionsForm.txtLevel.Text) = False Then
                        arrCC = Split(Trim(OptionsForm.txtLevel.Text), "\")
                    End If

                    Dim LD1 As String = String.Empty
                    Dim LD2 As String = String.Empty
                    Dim LD3 As String = String.Empty
                    Dim LD4 As String = String.Empty
                    Dim CCWhere As String = ""
                    Dim TextGrp As String = String.Empty

                    'Main Profit Center
                    If OptionsForm.optAll.Checked = True Then
                        ' TextGrp puts a '~' after each name, so names X and Y give "X~Y~". The
                        ' center conditions below split it on '~' rather than on a comma.
                        For Each i As ListViewItem In OptionsForm.lvwNames.Items()
                            TextGrp &= i.Text & "~"
                        Next
                    Else
                        For Each i As ListViewItem In OptionsForm.lvwNames.SelectedItems()
                            TextGrp &= i.Text & "~"
                        Next
                    End If

                    If Not arrCC Is Nothing AndAlso arrCC.Length > 0 Then
                        ' Each given path part is fixed by equality, and the selected names are
                        ' matched one level deeper. For example, the path "A\B" gives two parts:
                        ' strLvl1 = A, strLvl2 = B, and strLvl3 must be in TextGrp. Four parts
                        ' match the names against level 5. More than four parts match no case and
                        ' add neither a center condition nor @strLevel.
                        Select Case arrCC.Length
                            Case 0
                                CCWhere &= " AND tblCenters.strLvl1 IN ( (SELECT * FROM fnSplitStringAsTable(@strLevel, '" & "~" & "'))) "
                                cmd.Parameters.AddWithValue("@strLevel", TextGrp)
                            Case 1
                                LD1 = arrCC(0)
                                CCWhere = " AND tblCenters.strLvl1=@strSplit_0 "
                                CCWhere &= " AND tblCenters.strLvl2 IN ( (SELECT * FROM fnSplitStringAsTable(@strLevel, '" & "~" & "'))) "
                                cmd.Parameters.AddWithValue("@strSplit_0", LD1)
                                cmd.Parameters.AddWithValue("@strLevel", TextGrp)
                            Case 2
                                LD1 = arrCC(0)
                                LD2 = arrCC(1)
                                CCWhere = " AND tblCenters.strLvl1=@strSplit_0 AND tblCenters.strLvl2=@strSplit_1 "
                                CCWhere &= " AND tblCenters.strLvl3 IN ( (SELECT * FROM fnSplitStringAsTable(@strLevel, '" & "~" & "'))) "
                                cmd.Parameters.AddWithValue("@strSplit_0", LD1)
                                cmd.Parameters.AddWithValue("@strSplit_1", LD2)
                                cmd.Parameters.AddWithValue("@strLevel", TextGrp)
                            Case 3
                                LD1 = arrCC(0)
                                LD2 = arrCC(1)
                                LD3 = arrCC(2)
                                CCWhere = " AND tblCenters.strLvl1=@strSplit_0 AND tblCenters.strLvl2=@strSplit_1 AND tblCenters.strLvl3=@strSplit_2 "
                                CCWhere &= " AND tblCenters.strLvl4 IN ( (SELECT * FROM fnSplitStringAsTable(@strLevel, '" & "~" & "'))) "
                                cmd.Parameters.AddWithValue("@strSplit_0", LD1)
                                cmd.Parameters.AddWithValue("@strSplit_1", LD2)
                                cmd.Parameters.AddWithValue("@strSplit_2", LD3)
                                cmd.Parameters.AddWithValue("@strLevel", TextGrp)
                            Case 4
                                LD1 = arrCC(0)
                                LD2 = arrCC(1)
                                LD3 = arrCC(2)
                                LD4 = arrCC(3)
                                CCWhere = " AND tblCenters.strLvl1=@strSplit_0 AND tblCenters.strLvl2=@strSplit_1 AND tblCenters.strLvl3=@strSplit_2 AND tblCenters.strLvl4=@strSplit_3 "
                                CCWhere &= " AND tblCenters.strLvl5 IN ( (SELECT * FROM fnSplitStringAsTable(@strLevel, '" & "~" & "'))) "
                                cmd.Parameters.AddWithValue("@strSplit_0", LD1)
                                cmd.Parameters.AddWithValue("@strSplit_1", LD2)
                                cmd.Parameters.AddWithValue("@strSplit_2", LD3)
                                cmd.Parameters.AddWithValue("@strSplit_3", LD4)
                                cmd.Parameters.AddWithValue("@strLevel", TextGrp)
                        End Select
                    Else
                        ' With no level path, the selected names are treated as top-level centers.
                        CCWhere &= " AND tblCenters.strLvl1 IN ( (SELECT * FROM fnSplitStringAsTable(@strLevel, '" & "~" & "'))) "
                        cmd.Parameters.AddWithValue("@strLevel", TextGrp)
                    End If

                    ' Profit-center mode lists documents rather than items: one row per document
                    ' and matching center entry. Each row carries the entry's amount and an
                    ' account text built as intGLNumber, '-', strDesc from the first matching
                    ' account.
                    strSQLMain = " SELECT tblInvIssReqDoc.strInvIssReqDocID AS DocumentNumber " & _
                        ",tblInvIssReqDoc.strLocName AS Location " & _
                        ",tblInvIssReqDoc.dteJournalDate AS Date " & _
                        ",ISNULL(TemptblCenterEnt.decAmount, 0) AS Amount " & _
                        ",tblInvIssReqDoc.strComment AS Comment " & _
                        ",(Select Top 1 tblAccounts.intGLNumber+'-'+tblAccounts.strDesc from tblAccounts where tblAccounts.intGLNumber= tblInvIssReqDoc.intAccount) as Account "
                    ' The DISTINCT subquery merges center entries that repeat the same center,
                    ' journal and amount. CCWhere starts with AND and is appended right after the
                    ' last join, so its conditions extend the ON clause of the tblCenters inner
                    ' join. For an inner join this filters rows just as a WHERE condition would.
                    strSQLFrom = " FROM tblInvIssReqDoc " & _
                        "INNER JOIN  " & _
                        "(Select distinct tblCenterEnt.uidCenterID,tblCenterEnt.lngJourID,tblCenterEnt.decAmount from tblCenterEnt )as TemptblCenterEnt " & _
                        "on tblInvIssReqDoc.lngJourID=TemptblCenterEnt.lngJourID " & _
                        "Inner join tblCenters on TemptblCenterEnt.uidCenterID=tblCenters.uidCenterID "
                    strSQLFrom += " " & CCWhere

                    ' The group label is the center path joined by '/', skipping null levels. For
                    ' example, levels A and B with the rest null give "A/B".
                    strSQLGroupByFlds = " ,(tblCenters.strLvl1+''+" & _
                                "CASE WHEN tblCenters.strLvl2 Is not Null Then '/'+tblCenters.strLvl2 else '' End +''+" & _
                                "CASE WHEN tblCenters.strLvl3 Is not Null Then '/'+tblCenters.strLvl3 else '' End +''+" & _
                                "CASE WHEN tblCenters.strLvl4 Is not Null Then '/'+tblCenters.strLvl4 else '' End +''+" & _
                                "CASE WHEN tblCenters.strLvl5 Is not Null Then '/'+tblCenters.strLvl5 else '' End" & _
                                ") AS GroupByName "
                    ReportBy = "by Profit Center "
                End If

                ' Composes the statement unless the approver branch has already supplied a
                ' complete one.
                If String.IsNullOrEmpty(strSQL) = True Then strSQL = strSQLMain & strSQLGroupByFlds & strSQLFrom & strSQLWhere
            ElseIf OptionsForm.optOpenReq.Checked = True Then
                ' Open-requisition mode reads internal requisition lines, with the issued quantity
                ' fixed at 0.
                strSQLMain = " SELECT	tblInv.strPartNumber AS InvPartNumber," & _
                             " tblInvIntReqDoc.strInvIntReqDocID AS DocumentNumber,	" & _
                             "tblInvIntReqDoc.strLocName AS Location, tblInv.strDesc AS InvDescription, " & _
                             "ISNULL(tblInvIntReqDocDT.decQty, 0) AS RequisitionQty, " & _
                             "0 AS IssueQty, " & _
                             "ISNULL(tblInvIntReqDocDT.decUnitCost, 0) AS UnitCost, " & _
                             "ISNULL(tblInvIntReqDocDT.decAmount, 0) AS Amount "

                ' Groups by part number unless one of the filters below replaces it.
                strSQLGroupByFlds = ", tblInv.strPartNumber AS GroupByName "

                strSQLFrom = " FROM tblInvIntReqDoc INNER JOIN " & _
                             "tblInvIntReqDocDT ON tblInvIntReqDoc.strInvIntReqDocID = " & _
                             "tblInvIntReqDocDT.strInvIntReqDocID INNER JOIN " & _
                             "tblInv ON tblInvIntReqDocDT.strPartNumber = tblInv.strPartNumber "

                ' Keeps only requisitions that are not cleared and not yet linked to an issue
                ' document, with a journal date in the chosen range.
                strSQLWhere = " WHERE (bitCleared = 0) AND (tblInvIntReqDoc.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate) AND (strInvIssReqDocID IS NULL) "

                strSQL = strSQLMain & strSQLGroupByFlds & strSQLFrom & strSQLWhere

                If OptionsForm.optFilterByLocation.Checked = True Then
                    strSQLWhere &= "AND tblInvIntReqDoc.strLocName IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) "
                    ReportBy = "by Location "
                    strSQLGroupByFlds = ",tblInvIntReqDoc.strLocName AS GroupByName "
                ElseIf OptionsForm.optFilterByEmp.Checked = True Then
                    strSQLWhere &= "AND (" & _
                                   "ISNULL(tblInvIntReqDoc.strEmpNumber,'<< No Employee >>') IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) " & _
                                   "OR ISNULL(tblInvIntReqDocDT.strEmpNumber,'<< No Employee >>') IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ',')))" & _
                                   ") "
                    ReportBy = "by Employee "
                    ' Same employee rule as in issue mode: the header employee is preferred, then
                    ' the line employee, then the placeholder.
                    strSQLGroupByFlds = ",(CASE WHEN tblInvIntReqDoc.strEmpNumber IS NOT NULL THEN " & _
                                            "(SELECT strEmpName FROM tblEmployees WHERE strEmpNumber = tblInvIntReqDoc.strEmpNumber) " & _
                                        "WHEN tblInvIntReqDocDT.strEmpNumber IS NOT NULL THEN " & _
                                           "(SELECT strEmpName FROM tblEmployees WHERE strEmpNumber = tblInvIntReqDocDT.strEmpNumber)	" & _
                                        "ELSE '<< No Employee >>' " & _
                                        "END) AS GroupByName "

                ElseIf OptionsForm.optFilterByDept.Checked = True Then
                    strSQLWhere &= "AND tblInvIntReqDoc.intDept IN ((SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) "
                    ReportBy = "by Department "
                    ' Uses the department description as the group label, or '<< No Department >>'
                    ' when the requisition has no department.
                    strSQLGroupByFlds = ",(CASE WHEN tblInvIntReqDoc.intDept IS NOT NULL THEN " & _
                                            "(SELECT strDesc FROM tblDepartments " & _
                                            "WHERE intDept = tblInvIntReqDoc.intDept) " & _
                                        "ELSE '<< No Department >>'	" & _
                                        "END) AS GroupByName "

                ElseIf OptionsForm.optFilterByApprover.Checked = True Then
                    ' Joining the approval tracking gives one row per matching tracking entry, so
                    ' a line can appear once under each selected approver who has an entry.
                    strSQLFrom &= " INNER JOIN tblIRApprovalTracking ON " & _
                                    "tblInvIntReqDoc.strInvIntReqDocID = tblIRApprovalTracking.strReqInvDocID "
                    strSQLWhere &= " AND tblIRApprovalTracking.strApproverUsername IN ( (SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) "
                    ReportBy = "by Approver "
                    strSQLGroupByFlds = ",tblIRApprovalTracking.strApproverUsername AS GroupByName"

                ElseIf OptionsForm.optFilterByItems.Checked = True Then
                    strSQLWhere &= "AND tblInv.strPartNumber IN ((SELECT * FROM fnSplitStringAsTable(@SQReqNr, ','))) "
                    ReportBy = "by Item "
                    strSQLGroupByFlds = ",tblInv.strPartNumber AS GroupByName"
                End If

                ' This final composition picks up whatever the filter branch appended or replaced.
                strSQL = strSQLMain & strSQLGroupByFlds & strSQLFrom & strSQLWhere
            End If
            ' Profit-center rows have no InvPartNumber column, so that sort key is left out for
            ' them. Every other query sorts by group, item, document and location.
            If OptionsForm.optIssueReq.Checked = True And OptionsForm.optFilterByProfitCenter.Checked = True Then
                strSQL &= " ORDER BY GroupByName,DocumentNumber,Location "
            Else
                strSQL &= " ORDER BY GroupByName,InvPartNumber,DocumentNumber,Location "
            End If
            Dim listSQ As New List(Of String)
            ' With optAll checked every listed name is used; otherwise only the selected ones are.
            ' For example, names L1 and L2 give @SQReqNr = "L1,L2".
            If OptionsForm.optAll.Checked = True Then
                For Each i As ListViewItem In OptionsForm.lvwNames.Items()
                    listSQ.Add(i.Text)
                Next
            Else
                For Each i As ListViewItem In OptionsForm.lvwNames.SelectedItems()
                    listSQ.Add(i.Text)
                Next
            End If

            cmd.Parameters.AddWithValue("@SQReqNr", String.Join(",", listSQ.ToArray))
            ' The two dates bind to the BETWEEN on dteJournalDate that every query branch
            ' contains.
            cmd.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEndDate", OptionsForm.dtpFinish.Value)
            cmd.CommandText = strSQL
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            ' Fills the dataset's first table. An empty result raises NoDataFoundException, which
            ' the Catch below turns into an error message and a return to the setup dialog.
            da.Fill(dsSales.Tables(0))
            If dsSales.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built before the displayed report is loaded, from the same
            ' dataset, so both show the same rows.
            LoadReportToExport(dsSales, ReportBy)

            ' The report choice matches LoadReportToExport and RemovePageHeader. The caption is
            ' ReportBy followed by "From" and "To" with the two dates in short date form.
            If OptionsForm.optIssueReq.Checked = True Then
                If OptionsForm.optFilterByProfitCenter.Checked = False Then
                    aReport1.DsInvIssue1.Merge(dsSales)
                    aReport1.FromToDate.Value = ReportBy & "From " & OptionsForm.dtpStart.Value.ToShortDateString & " To " & OptionsForm.dtpFinish.Value.ToShortDateString
                    aReport1.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport1.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    Viewer1.LoadDocument(aReport1)
                Else
                    aReport2.DsInvIssue1.Merge(dsSales)
                    aReport2.FromToDate.Value = ReportBy & "From " & OptionsForm.dtpStart.Value.ToShortDateString & " To " & OptionsForm.dtpFinish.Value.ToShortDateString
                    aReport2.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport2.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    Viewer1.LoadDocument(aReport2)
                End If
            Else
                aReport.DsInvIssue1.Merge(dsSales)
                aReport.FromToDate.Value = ReportBy & "From " & OptionsForm.dtpStart.Value.ToShortDateString & " To " & OptionsForm.dtpFinish.Value.ToShortDateString
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReport)
            End If
        Catch ex As Exception
            ' Any failure, including an empty result, shows the error and reopens the setup
            ' dialog. Confirming the dialog runs this method again, and cancelling it may close
            ' the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing the connection are ignored so they cannot hide the outcome
                ' above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' PDF and Word take the document currently shown in the viewer. The email handlers differ
        ' from the export handlers only in passing True as the third argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", _
                                                             mSysVariables.PL_CurrentCompanyName, _
                                                             Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel uses the export copy, without repeated headers or wrapped text, chosen by which copy
    ''' was last built for the displayed report.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strHeading As String = String.Format("{0} - {1}", _
                                                             mSysVariables.PL_CurrentCompanyName, _
                                                             Me.Text)
        ' After a successful load exactly one export copy is set, so testing the open-requisition
        ' copy first and then the issue copy finds the right one.
        If aReportExport Is Nothing Then
            If aReport1Export IsNot Nothing Then
                clExportReports.arSectionExportToExcel(strHeading, aReport1Export.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(strHeading, aReport2Export.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else
            clExportReports.arSectionExportToExcel(strHeading, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        ' Word output from the displayed document, with True as the third argument, as in the
        ' other email handlers.
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", _
                                                             mSysVariables.PL_CurrentCompanyName, _
                                                             Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same as the email PDF handler, except that the third argument is False.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", _
                                                            mSysVariables.PL_CurrentCompanyName, _
                                                            Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strHeading As String = String.Format("{0} - {1}", _
                                                             mSysVariables.PL_CurrentCompanyName, _
                                                             Me.Text)
        ' Chooses the export copy the same way as the email Excel handler, then passes False as
        ' the third argument.
        If aReportExport Is Nothing Then
            If aReport1Export IsNot Nothing Then
                clExportReports.arSectionExportToExcel(strHeading, aReport1Export.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else
                clExportReports.arSectionExportToExcel(strHeading, aReport2Export.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else
            clExportReports.arSectionExportToExcel(strHeading, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        ' Same as the email Word handler, except that the third argument is False.
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", _
                                                             mSysVariables.PL_CurrentCompanyName, _
                                                             Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Builds a second instance of the report type being displayed, fills it from the same dataset
    ''' and runs it at once so that its pages exist for Excel export. All three export fields are
    ''' cleared first so that only the new copy is non-Nothing. reportPageCount is reset before Run
    ''' so that RemovePageHeader counts from this run's first page.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet, ByVal strReportBy As String)

        reportPageCount = 0
        aReportExport = Nothing
        aReport1Export = Nothing
        aReport2Export = Nothing
        ' Uses the same two flags as RefreshForm, so the export copy always matches the displayed
        ' report type.
        If OptionsForm.optIssueReq.Checked = True Then
            If OptionsForm.optFilterByProfitCenter.Checked = False Then
                aReport1Export = New arOpenReqIssue
                aReport1Export.DsInvIssue1.Merge(dataSet)
                aReport1Export.FromToDate.Value = strReportBy & "From " & OptionsForm.dtpStart.Value.ToShortDateString & " To " & OptionsForm.dtpFinish.Value.ToShortDateString
                aReport1Export.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport1Export.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

                ' Sets every TextBox and Label in every section to no-wrap, identifying them by
                ' the control's type name.
                For i As Integer = 0 To aReport1Export.Sections.Count - 1
                    For j As Integer = 0 To aReport1Export.Sections(i).Controls.Count - 1
                        If (aReport1Export.Sections(i).Controls(j)).GetType().Name = "TextBox" Then
                            DirectCast(aReport1Export.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                        If (aReport1Export.Sections(i).Controls(j)).GetType().Name = "Label" Then
                            DirectCast(aReport1Export.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                    Next
                Next

                ' The handler must be attached before Run, because the page-start events fire
                ' during Run.
                AddHandler aReport1Export.PageStart, AddressOf RemovePageHeader
                aReport1Export.Run()
            Else
                ' Profit-center variant; it gets the same no-wrap pass and page handler as the
                ' other two.
                aReport2Export = New arOpenReqIssueCenter
                aReport2Export.DsInvIssue1.Merge(dataSet)
                aReport2Export.FromToDate.Value = strReportBy & "From " & OptionsForm.dtpStart.Value.ToShortDateString & " To " & OptionsForm.dtpFinish.Value.ToShortDateString
                aReport2Export.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport2Export.ReportFooter.Value = mSystemVariables.PL_ReportFooter

                Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

                For i As Integer = 0 To aReport2Export.Sections.Count - 1
                    For j As Integer = 0 To aReport2Export.Sections(i).Controls.Count - 1
                        If (aReport2Export.Sections(i).Controls(j)).GetType().Name = "TextBox" Then
                            DirectCast(aReport2Export.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                        If (aReport2Export.Sections(i).Controls(j)).GetType().Name = "Label" Then
                            DirectCast(aReport2Export.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                    Next
                Next

                AddHandler aReport2Export.PageStart, AddressOf RemovePageHeader
                aReport2Export.Run()
            End If
        Else
            ' Open-requisition variant, prepared the same way.
            aReportExport = New arOpenReq
            aReportExport.DsInvIssue1.Merge(dataSet)
            aReportExport.FromToDate.Value = strReportBy & "From " & OptionsForm.dtpStart.Value.ToShortDateString & " To " & OptionsForm.dtpFinish.Value.ToShortDateString
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

            For i As Integer = 0 To aReportExport.Sections.Count - 1
                For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                    If (aReportExport.Sections(i).Controls(j)).GetType().Name = "TextBox" Then
                        DirectCast(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If (aReportExport.Sections(i).Controls(j)).GetType().Name = "Label" Then
                        DirectCast(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next

            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' PageStart handler used only for export runs. It counts pages, hides Section2 from the second
    ''' page on, and on every page hides Section5 and the ReportInfo1 control inside Section2. The
    ''' sender is cast to the type chosen by the same option flags as LoadReportToExport; if they
    ''' disagreed, TryCast would give Nothing and the section access would throw.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount = reportPageCount + 1
        If OptionsForm.optIssueReq.Checked = True Then
            If OptionsForm.optFilterByProfitCenter.Checked = False Then
                ' On page 1 the count is 1, so Section2 stays visible; on page 2 the count is 2,
                ' so it is hidden.
                If reportPageCount > 1 Then
                    TryCast(sender, arOpenReqIssue).Sections("Section2").Visible = False
                End If
                ' Section5 is hidden on every page of the export copy, the first page included.
                TryCast(sender, arOpenReqIssue).Sections("Section5").Visible = False
                TryCast(sender, arOpenReqIssue).Sections("Section2").Controls("ReportInfo1").Visible = False
            Else
                If reportPageCount > 1 Then
                    TryCast(sender, arOpenReqIssueCenter).Sections("Section2").Visible = False
                End If
                TryCast(sender, arOpenReqIssueCenter).Sections("Section5").Visible = False
                TryCast(sender, arOpenReqIssueCenter).Sections("Section2").Controls("ReportInfo1").Visible = False
            End If
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arOpenReq).Sections("Section2").Visible = False
            End If
            TryCast(sender, arOpenReq).Sections("Section5").Visible = False
            TryCast(sender, arOpenReq).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub

End Class
End Namespace
