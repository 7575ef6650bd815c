' Copies the project selected in the list into a new project record. A section dialog decides
' which parts of the source project are read. The chosen rows are loaded into a new project editor
' form before that form is shown, and the connection is closed again before the user sees it. The
' user edits the prefilled editor, and on OK the main project row and its detail rows are written
' inside one SQL transaction. A failed save rolls back, shows the error and reopens the same
' editor with the user's edits still in it, so saving repeats until it commits or the user
' cancels.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProjects
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in two phases. The load phase has its own Try and leaves the method on any error. The
    ''' save loop repeats until a commit or a cancel. Once both forms exist, the outer Finally
    ''' disposes them on whatever path leaves the method.
    ''' </summary>
    Private Sub btnCopyProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyProject.Click

        'Copies project

        If lvwProjects.SelectedItems.Count = 0 Then
            Exit Sub
        End If

99:
        ' Only the first selected item is copied. Its Text is the source project number used by
        ' every query in the load phase.
        Dim strOldProjID As String = lvwProjects.SelectedItems(0).Text

        ' CopiedPro is the project editor that gets prefilled and is later shown for editing.
        ' NewPro is the dialog whose check boxes choose which sections are copied.
        Dim CopiedPro As New frmProject
        Dim NewPro As New frmProjectCopy

        ' This Try exists so its Finally disposes both forms on every exit after they are created,
        ' including the Exit Sub after a cancelled section dialog or a load error.
        Try

        ' Set before any control is filled, and cleared only after a successful commit. Every exit
        ' that skips the reset also disposes the form.
        CopiedPro.blnIsloading = True

        ' The files tab is removed from the copy editor, so files cannot be viewed there. File
        ' rows are still written at save time from oFileList.
        CopiedPro.TabControl1.TabPages.Remove(CopiedPro.tpgFiles)

        Try

            ' Cancelling the section dialog leaves before the database is touched.
            If NewPro.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            ' Opened only when not already open. The Finally of this load block closes it again
            ' before the editor is shown, and each save attempt reopens it.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Index 0 is a placeholder for no salesperson. At save, any index below 1 is stored as
            ' NULL, so the placeholder must stay first in the list.
            CopiedPro.cboSalesPerson.Items.Clear()
            CopiedPro.cboSalesPerson.Items.Add("-- None --")

            ' Only active salespeople who are not workshop technicians are offered, in
            ' alphabetical order.
            Dim cmdsp As New SqlClient.SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
            Using spdr As SqlClient.SqlDataReader = cmdsp.ExecuteReader
                While spdr.Read
                    CopiedPro.cboSalesPerson.Items.Add(CType(spdr(0), String))
                End While
                spdr.Close()
            End Using

            CopiedPro.cboSalesPerson.SelectedIndex = 0

            ' SELECT * is read by column position (2 to 33). The save INSERT lists its values in
            ' the same order with no column list, so the column order of tblProjects must match
            ' both. Positions 0 and 1, the number and name, are not copied; the editor's own
            ' number and name fields supply them at save.
            Dim cmdPro As New SqlClient.SqlCommand("SELECT * FROM tblProjects WHERE strProjNumber = @SQProjID", cn)
            cmdPro.Parameters.AddWithValue("@SQProjID", strOldProjID)

            Using pReader As SqlClient.SqlDataReader = cmdPro.ExecuteReader
                pReader.Read()
                With CopiedPro

                    ' When project info is not chosen, the Else branch fills defaults instead. The
                    ' customer and center keep the editor's initial values, and the salesperson
                    ' stays on the placeholder.
                    If NewPro.chkProjectInfo.Checked = True Then

                        .txtCustNumber.Text = CType(pReader(2), String)

                        If pReader.IsDBNull(3) Then
                            .CenterID = Nothing
                        Else
                            .CenterID = pReader(3)
                        End If

                        ' FindString picks the first entry that begins with the stored name, and
                        ' returns -1 when none does, for example for a salesperson now inactive.
                        ' An index of -1 leaves nothing selected, and the save then stores NULL
                        ' because the index is below 1. A NULL name selects the placeholder.
                        .cboSalesPerson.SelectedIndex = If(pReader.IsDBNull(33), 0, CopiedPro.cboSalesPerson.FindString(CType(pReader(33), String)))

                        ' A value other than the four listed leaves every type option unchecked.
                        ' The save then falls through to Budget, the last choice of its nested If.
                        Select Case CType(pReader(4), mEntEnums.PL_ProjectType)
                            Case mEntEnums.PL_ProjectType.Budget
                                .optTypeBudget.Checked = True
                            Case mEntEnums.PL_ProjectType.Draw
                                .optTypeDraw.Checked = True
                            Case mEntEnums.PL_ProjectType.Progress
                                .optTypeProgress.Checked = True
                            Case mEntEnums.PL_ProjectType.Time
                                .optTypeTime.Checked = True
                        End Select

                        ' Maps each status to a combo index. The save maps the indexes back with a
                        ' matching Select Case, so this list, that one and the combo's item order
                        ' must change together. Example: Completed gives index 5, which is saved
                        ' back as Completed.
                        Select Case CType(pReader(5), mEntEnums.PL_ProjectStatus)
                            Case mEntEnums.PL_ProjectStatus.Open
                                .cboStatus.SelectedIndex = 0
                            Case mEntEnums.PL_ProjectStatus.Awaiting_Equipment
                                .cboStatus.SelectedIndex = 1
                            Case mEntEnums.PL_ProjectStatus.In_Progress
                                .cboStatus.SelectedIndex = 2
                            Case mEntEnums.PL_ProjectStatus.Equipment_Return
                                .cboStatus.SelectedIndex = 3
                            Case mEntEnums.PL_ProjectStatus.Challenged
                                .cboStatus.SelectedIndex = 4
                            Case mEntEnums.PL_ProjectStatus.Completed
                                .cboStatus.SelectedIndex = 5
                            Case mEntEnums.PL_ProjectStatus.Monitoring
                                .cboStatus.SelectedIndex = 6
                            Case mEntEnums.PL_ProjectStatus.Service_Only
                                .cboStatus.SelectedIndex = 7
                            Case mEntEnums.PL_ProjectStatus.Projected
                                .cboStatus.SelectedIndex = 8
                            Case mEntEnums.PL_ProjectStatus.Proposal_Requested
                                .cboStatus.SelectedIndex = 9
                        End Select

                        ' The submitted date is taken without a NULL check, unlike the dates that
                        ' follow.
                        .dtpPSSubmitted.Value = pReader(6)

                        ' A NULL date is shown as the session date with its box ticked, and at
                        ' save a ticked box writes NULL again. An empty date therefore stays empty
                        ' in the copy. A stored date goes into the picker and leaves the box as
                        ' the editor set it. The same pairing is used for each optional date
                        ' below.
                        If Not pReader.IsDBNull(7) Then
                            .dtpPSAccepted.Value = pReader(7)
                        Else
                            .dtpPSAccepted.Value = mSysVariables.dteSessionDate
                            .chkPSAccept.Checked = True
                        End If

                        If Not pReader.IsDBNull(8) Then
                            .dtpPSBegins.Value = pReader(8)
                        Else
                            .dtpPSBegins.Value = mSysVariables.dteSessionDate
                            .chkPSBegun.Checked = True
                        End If

                        If Not pReader.IsDBNull(9) Then
                            .dtpPSEstCompleted.Value = pReader(9)
                        Else
                            .dtpPSEstCompleted.Value = mSysVariables.dteSessionDate
                            .chkPSEstimated.Checked = True
                        End If

                        If Not pReader.IsDBNull(10) Then
                            .dtpPSActCompleted.Value = pReader(10)
                        Else
                            .dtpPSActCompleted.Value = mSysVariables.dteSessionDate
                            .chkPSCompleted.Checked = True
                        End If

                        ' The deposit amount is copied as a Decimal with no NULL check.
                        .nudDeposit.Value = CType(pReader(11), Decimal)

                        If Not pReader.IsDBNull(12) Then
                            .dtpDepositRec.Value = pReader(12)
                        Else
                            .dtpDepositRec.Value = mSysVariables.dteSessionDate
                            .chkDepRec.Checked = True
                        End If

                        ' Amount retention and percentage retention are separate flags, each with
                        ' its own value. Both pairs are stored back at save exactly as the
                        ' controls hold them.
                        .optRetainAmt.Checked = CType(pReader(13), Boolean)
                        .nudRetainAmt.Value = CType(pReader(14), Decimal)

                        .optRetainPct.Checked = CType(pReader(15), Boolean)
                        .nudRetainPct.Value = CType(pReader(16), Decimal)

                        If Not pReader.IsDBNull(17) Then
                            .dtpRetainEstRec.Value = pReader(17)
                        Else
                            .dtpRetainEstRec.Value = mSysVariables.dteSessionDate
                            .chkRetainEstRec.Checked = True
                        End If

                        If Not pReader.IsDBNull(18) Then
                            .dtpRetainActRec.Value = pReader(18)
                        Else
                            .dtpRetainActRec.Value = mSysVariables.dteSessionDate
                            .chkRetainActRec.Checked = True
                        End If

                    Else
                        ' Defaults used when project info is not copied: first status and Progress
                        ' type. Every date picker is set to the session date, and every date
                        ' except the submitted date has its no-date box ticked. Those dates save
                        ' as NULL unless the user unticks them; the submitted date has no such box
                        ' and saves as shown.
                        .cboStatus.SelectedIndex = 0
                        .optTypeProgress.Checked = True
                        .dtpDepositRec.Value = mSysVariables.dteSessionDate
                        .dtpPSAccepted.Value = mSysVariables.dteSessionDate
                        .dtpPSActCompleted.Value = mSysVariables.dteSessionDate
                        .dtpPSBegins.Value = mSysVariables.dteSessionDate
                        .dtpPSEstCompleted.Value = mSysVariables.dteSessionDate
                        .dtpPSSubmitted.Value = mSysVariables.dteSessionDate
                        .dtpRetainActRec.Value = mSysVariables.dteSessionDate
                        .dtpRetainEstRec.Value = mSysVariables.dteSessionDate
                        .dtpField11.Value = mSysVariables.dteSessionDate
                        .dtpField12.Value = mSysVariables.dteSessionDate

                        .optRetainPct.Checked = True
                        .chkPSAccept.Checked = True
                        .chkPSBegun.Checked = True
                        .chkPSEstimated.Checked = True
                        .chkPSCompleted.Checked = True
                        .chkDepRec.Checked = True
                        .chkRetainEstRec.Checked = True
                        .chkRetainActRec.Checked = True
                        .chkField11.Checked = True
                        .chkField12.Checked = True
                    End If

                    ' The optional text fields sit at positions 19 to 28 and the two optional
                    ' dates at 29 and 30. The dates use the same NULL-to-ticked-box rule as above.
                    If NewPro.chkOptFields.Checked = True Then
                        .txtField1.Text = CType(pReader(19), String)
                        .txtField2.Text = CType(pReader(20), String)
                        .txtField3.Text = CType(pReader(21), String)
                        .txtField4.Text = CType(pReader(22), String)
                        .txtField5.Text = CType(pReader(23), String)
                        .txtField6.Text = CType(pReader(24), String)
                        .txtField7.Text = CType(pReader(25), String)
                        .txtField8.Text = CType(pReader(26), String)
                        .txtField9.Text = CType(pReader(27), String)
                        .txtField10.Text = CType(pReader(28), String)

                        If Not pReader.IsDBNull(29) Then
                            .dtpField11.Value = pReader(29)
                        Else
                            .dtpField11.Value = mSysVariables.dteSessionDate
                            .chkField11.Checked = True
                        End If

                        If Not pReader.IsDBNull(30) Then
                            .dtpField12.Value = pReader(30)
                        Else
                            .dtpField12.Value = mSysVariables.dteSessionDate
                            .chkField12.Checked = True
                        End If
                    Else
                        ' Without optional fields, both optional dates are marked empty so they
                        ' save as NULL.
                        .chkField11.Checked = True
                        .chkField12.Checked = True
                    End If

                    ' Notes are at position 31. When notes are not chosen, the notes box keeps the
                    ' editor's initial text.
                    If NewPro.chkNotes.Checked = True Then
                        .txtNotes.Text = CType(pReader(31), String)
                    End If

                End With

                pReader.Close()

            End Using

            ' CenterID is set only in the project-info branch above. When it holds a value, the
            ' center's display path is rebuilt from its level columns.
            If Not IsNothing(CopiedPro.CenterID) Then

                Dim Cmd As New SqlClient.SqlCommand("SELECT strLvl1,strLvl2,strLvl3,strLvl4,strLvl5 FROM tblCenters WHERE uidCenterID = @SQCenterID", cn)
                Cmd.Parameters.AddWithValue("@SQCenterID", CopiedPro.CenterID)

                ' Level 1 is always read. Levels 2 to 5 are appended with a backslash when not
                ' NULL. Example: North, Depot, NULL, NULL, NULL gives North\Depot. A NULL middle
                ' level is skipped rather than left as an empty segment.
                Dim strCenterName As String = ""

                Using Rdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    Rdr.Read()

                    strCenterName = CType(Rdr(0), String)

                    If Not Rdr.IsDBNull(1) Then
                        strCenterName = strCenterName & "\" & CType(Rdr(1), String)
                    End If

                    If Not Rdr.IsDBNull(2) Then
                        strCenterName = strCenterName & "\" & CType(Rdr(2), String)
                    End If

                    If Not Rdr.IsDBNull(3) Then
                        strCenterName = strCenterName & "\" & CType(Rdr(3), String)
                    End If

                    If Not Rdr.IsDBNull(4) Then
                        strCenterName = strCenterName & "\" & CType(Rdr(4), String)
                    End If

                    Rdr.Close()
                End Using

                CopiedPro.txtCenterName.Text = strCenterName

            End If

            ' Payment rows are kept as display text in the list view and parsed back at save.
            ' Amount and percent use "#,##0.00", so 1234.5 becomes 1,234.50. A missing date is
            ' shown as " --- ", which fails IsDate at save and is written as NULL.
            If NewPro.chkPaymentSchedule.Checked = True Then
                Dim Cmd As New SqlClient.SqlCommand("SELECT * FROM tblProjectsPay WHERE strProjNumber = @SQProjID", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                Using pdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    While pdr.Read
                        Dim NewProItem As ListViewItem
                        ' List view columns in order: due-on text, amount, percent, estimated
                        ' date, actual date, completion text. The save reads the subitems in this
                        ' same order.
                        NewProItem = CopiedPro.lvwPaySchedule.Items.Add(CType(pdr(1), String))
                        NewProItem.SubItems.Add(Format(CType(pdr(2), Decimal), "#,##0.00"))
                        NewProItem.SubItems.Add(Format(CType(pdr(3), Decimal), "#,##0.00"))

                        If pdr.IsDBNull(4) Then
                            NewProItem.SubItems.Add(" --- ")
                        Else
                            NewProItem.SubItems.Add(Format(CType(pdr(4), Date), "SHORT DATE"))
                        End If

                        If pdr.IsDBNull(5) Then
                            NewProItem.SubItems.Add(" --- ")
                        Else
                            NewProItem.SubItems.Add(Format(CType(pdr(5), Date), "SHORT DATE"))
                        End If

                        NewProItem.SubItems.Add(CType(pdr(6), String))
                    End While

                    pdr.Close()
                End Using
            End If

            ' Budget copies five related sets in order: parent stages, stages, budget lines, the
            ' month count, and the monthly percentage for each stage.
            If NewPro.chkBudget.Checked = True Then

                Dim Cmd As New SqlClient.SqlCommand("SELECT strParentStage FROM tblProjectsParentStages WHERE strProjNumber =  @SQProjID", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                ' Redraw is turned off while rows are added. The Finally of the load block turns
                ' it back on, on success or failure.
                CopiedPro.flxParentStages.Redraw = False

                Using pdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    While pdr.Read
                        ' Adds a row and sets its column 1. A NULL parent stage becomes an empty
                        ' string.
                        CopiedPro.flxParentStages.Rows.Add()(1) = IIf(pdr.IsDBNull(0), "", pdr(0))
                    End While

                    pdr.Close()
                End Using

                Cmd = New SqlClient.SqlCommand("SELECT strStage, strParentStage,dteDueDate,dteExpectedCloseDate,dteActualCloseDate,intPercentComplete FROM tblProjectsStages WHERE strProjNumber =  @SQProjID", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                CopiedPro.flxStages.Redraw = False

                Using pdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    While pdr.Read
                        ' Stage grid columns: 1 stage, 2 parent stage, 3 due date as text, 4
                        ' expected close date as text, 5 actual close date as text or Nothing when
                        ' NULL, 6 percent complete.
                        With CopiedPro.flxStages.Rows.Add
                            .Item(1) = IIf(pdr.IsDBNull(0), "", pdr(0))
                            .Item(2) = IIf(pdr.IsDBNull(1), "", pdr(1))
                            .Item(3) = CStr(pdr(2))
                            .Item(4) = CStr(pdr(3))
                            .Item(5) = IIf(IsDBNull(pdr(4)), Nothing, pdr(4).ToString)
                            .Item(6) = CInt(pdr(5))
                        End With
                    End While

                    pdr.Close()
                End Using

                ' The LEFT OUTER JOIN keeps budget lines whose part is not in tblInv. Such a line
                ' is copied with an empty description rather than dropped.
                Cmd = New SqlClient.SqlCommand("SELECT tblProjectsBudgets.strPartNumber, tblInv.strDesc, tblProjectsBudgets.decQty, tblProjectsBudgets.decCost, tblProjectsBudgets.decRevenue, tblProjectsBudgets.strStage FROM tblProjectsBudgets LEFT OUTER JOIN tblInv ON tblProjectsBudgets.strPartNumber = tblInv.strPartNumber WHERE tblProjectsBudgets.strProjNumber = @SQProjID", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)
                CopiedPro.flxBudget.Redraw = False

                Using pdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    While pdr.Read
                        ' Budget grid columns: 1 stage, 2 part number, 3 description, 4 quantity,
                        ' 5 cost, 6 revenue. The save reads columns 1, 2, 4, 5 and 6 from these
                        ' same positions.
                        With CopiedPro.flxBudget.Rows.Add
                            .Item(2) = CStr(pdr(0))
                            .Item(3) = IIf(pdr.IsDBNull(1), "", pdr(1))
                            .Item(4) = CDec(pdr(2))
                            .Item(5) = CDec(pdr(3))
                            .Item(6) = CDec(pdr(4))
                            .Item(1) = IIf(pdr.IsDBNull(5), "", pdr(5))
                        End With
                    End While

                    pdr.Close()
                End Using

                Dim intLastMonth As Integer
                ' ISNULL makes the result 1 when the source has no stage budgeting rows. The value
                ' must lie within the NumericUpDown's Minimum and Maximum, because that control
                ' rejects out-of-range values with an exception.
                Cmd = New SqlClient.SqlCommand("SELECT ISNULL(MAX(intMonth),1) as Months FROM tblProjectsStageBudgeting WHERE strProjNumber = @SQProjID", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                intLastMonth = CInt(Cmd.ExecuteScalar)

                CopiedPro.nudMonthsToComplete.Value = intLastMonth

                ' The grouping loop below starts a new grid row whenever the stage changes, so it
                ' needs this ordering by stage, then month. Without it, one stage could be split
                ' across several grid rows.
                Cmd = New SqlClient.SqlCommand("SELECT strStage,intMonth,intPercentage FROM tblProjectsStageBudgeting WHERE strProjNumber = @SQProjID ORDER BY strStage, intMonth", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                CopiedPro.flxStageBudgeting.Redraw = False

                Dim strCurStage As String = ""
                ' Loc is reset to 1 on each new stage and raised before each write, so a stage's
                ' first month lands in column 2. Example: stage A with months 1, 2, 3 at 30, 40,
                ' 30 percent fills columns 2, 3 and 4. Placement follows row order, not the
                ' intMonth value, so a missing month shifts later values one column left.
                Dim Loc As Integer = 1

                Using pdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    Dim nr As C1.Win.C1FlexGrid.Row
                    While pdr.Read
                        If strCurStage <> CType(pdr(0), String) Then
                            strCurStage = CType(pdr(0), String)
                            nr = CopiedPro.flxStageBudgeting.Rows.Add
                            nr.Item(1) = CType(pdr(0), String)
                            Loc = 1
                        End If

                        Loc = Loc + 1
                        ' A failed cell write, such as a column past the grid's last, is caught.
                        ' That percentage is dropped and the loop goes on.
                        Try
                            nr.Item(Loc) = CType(pdr(2), Integer)
                        Catch
                        End Try

                    End While

                    pdr.Close()
                End Using

                ' Row 0 is the header row, so a count above 1 means at least one budget line was
                ' copied. Only then is the budget box ticked, the stage list built and the totals
                ' calculated.
                If CopiedPro.flxBudget.Rows.Count > 1 Then

                    CopiedPro.chkBudget.Checked = True

                    Dim strStages As String = ""

                    ' Builds the drop-down for the budget grid's stage column from column 1 of
                    ' every stage row, pipe-separated. Stages Design and Build give Design|Build|.
                    For I As Integer = 1 To CopiedPro.flxStages.Rows.Count - 1
                        strStages = strStages & CopiedPro.flxStages.Item(I, 1) & "|"
                    Next

                    CopiedPro.flxBudget.Cols(1).ComboList = strStages

                    CopiedPro.CalcTotals()
                End If
            End If

            ' Contacts are read from positions 1 to 8. The save writes them back in that order as
            ' name, contact, street 1, street 2, city, province, postal code and phone.
            If NewPro.chkContacts.Checked = True Then
                Dim Cmd As New SqlClient.SqlCommand("SELECT * FROM tblProjectsContact WHERE strProjNumber = @SQProjID", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                Using gdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    While gdr.Read
                        Dim NewProItem As ListViewItem

                        NewProItem = CopiedPro.lvwContacts.Items.Add(CType(gdr(1), String))
                        NewProItem.SubItems.Add(CType(gdr(2), String))
                        NewProItem.SubItems.Add(CType(gdr(3), String))
                        NewProItem.SubItems.Add(CType(gdr(4), String))
                        NewProItem.SubItems.Add(CType(gdr(5), String))
                        NewProItem.SubItems.Add(CType(gdr(6), String))
                        NewProItem.SubItems.Add(CType(gdr(7), String))
                        NewProItem.SubItems.Add(CType(gdr(8), String))
                    End While

                    gdr.Close()
                End Using
            End If

            ' Problem entries take position 3, the reported date, as required. Position 4, the
            ' resolved date, shows " --- " when NULL, and the save turns that back into NULL
            ' through IsDate.
            If NewPro.chkProblemLog.Checked = True Then
                Dim Cmd As New SqlClient.SqlCommand("SELECT * FROM tblProjectsProblems WHERE strProjNumber = @SQProjID", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                Using gdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    While gdr.Read
                        Dim NewProItem As ListViewItem

                        NewProItem = CopiedPro.lvwProblem.Items.Add(CType(gdr(1), String))
                        NewProItem.SubItems.Add(CType(gdr(2), String))
                        NewProItem.SubItems.Add(Format(CType(gdr(3), Date), "SHORT DATE"))

                        If gdr.IsDBNull(4) Then
                            NewProItem.SubItems.Add(" --- ")
                        Else
                            NewProItem.SubItems.Add(Format(CType(gdr(4), Date), "SHORT DATE"))
                        End If

                        NewProItem.SubItems.Add(CType(gdr(5), String))
                        NewProItem.SubItems.Add(CType(gdr(6), String))
                    End While

                    gdr.Close()
                End Using
            End If

            ' Log entries copy title, entered-by, date and description from positions 1 to 4. The
            ' date is kept as short-date text and parsed back to a Date at save.
            If NewPro.chkProjectLog.Checked = True Then

                Dim Cmd As New SqlClient.SqlCommand("SELECT * FROM tblProjectsLog WHERE strProjNumber = @SQProjID", cn)
                Cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                Using Rdr As SqlClient.SqlDataReader = Cmd.ExecuteReader
                    While Rdr.Read
                        Dim NewProItem As ListViewItem

                        NewProItem = CopiedPro.lvwLog.Items.Add(CType(Rdr(1), String))
                        NewProItem.SubItems.Add(CType(Rdr(2), String))
                        NewProItem.SubItems.Add(Format(CType(Rdr(3), Date), "SHORT DATE"))
                        NewProItem.SubItems.Add(CType(Rdr(4), String))
                    End While

                    Rdr.Close()
                End Using
            End If

            ' The INNER JOIN copies only resources whose asset code exists in tblInv. The
            ' description in column 2 is for display only and is not saved back.
            If NewPro.chkResources.Checked = True Then
                Dim cmd As New SqlClient.SqlCommand("SELECT tblProjectsResources.strAssetCode, tblInv.strDesc, tblProjectsResources.strReference, tblProjectsResources.dteAssignedDate, tblProjectsResources.dteLeftDate FROM tblProjectsResources INNER JOIN tblInv ON tblProjectsResources.strAssetCode = tblInv.strPartNumber WHERE tblProjectsResources.strProjNumber = @SQProjID", cn)
                cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                Using fdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While fdr.Read
                        With CopiedPro.flxResources.Rows.Add
                            .Item(1) = CType(fdr("strAssetCode"), String)
                            .Item(2) = CType(fdr("strDesc"), String)
                            .Item(3) = CType(fdr("strReference"), String)
                            .Item(4) = CType(fdr("dteAssignedDate"), Date)
                            ' An empty left date is stored as an empty string, which fails IsDate
                            ' at save and is written as NULL. CObj gives both branches of If the
                            ' same type.
                            .Item(5) = If(IsDBNull(fdr("dteLeftDate")), CObj(""), CObj(CType(fdr("dteLeftDate"), Date)))
                        End With
                    End While

                    fdr.Close()
                End Using
            End If

            ' The insured value goes into the grid as text and is converted back to Decimal at
            ' save. At save, rows missing the value, policy, description or expiry are skipped.
            If NewPro.chkInsurance.Checked = True Then
                Dim cmd As New SqlClient.SqlCommand("SELECT lngID, strProjNumber, decInsuredValue, strPolicyNumber, strDescription, dteExpiryDate, strNote FROM tblProjectsInsurance WHERE strProjNumber =  @SQProjID", cn)
                cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                Using fDr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While fDr.Read
                        With CopiedPro.flxFInsurance.Rows.Add
                            .Item(1) = CType(fDr("decInsuredValue"), String)
                            .Item(2) = CType(fDr("strPolicyNumber"), String)
                            .Item(3) = CType(fDr("strDescription"), String)
                            .Item(4) = CType(fDr("dteExpiryDate"), Date)
                            .Item(5) = fDr("strNote")
                        End With
                    End While

                    fDr.Close()
                End Using
            End If

            ' Guarantee rows need name, contact, email, value and expiry filled to be saved. The
            ' note is optional and is saved as an empty string when unset.
            If NewPro.chkGuarantees.Checked = True Then
                Dim cmd As New SqlClient.SqlCommand("SELECT lngID, strProjNumber, strGuarantorName, strContactNumber, strEmail, decValue, dteExpiryDate, strNote FROM tblProjectsGuarantees WHERE strProjNumber =  @SQProjID", cn)
                cmd.Parameters.AddWithValue("@SQProjID", strOldProjID)

                Using fDr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While fDr.Read
                        With CopiedPro.flxFGuarantees.Rows.Add
                            .Item(1) = CType(fDr("strGuarantorName"), String)
                            .Item(2) = CType(fDr("strContactNumber"), String)
                            .Item(3) = CType(fDr("strEmail"), String)
                            .Item(4) = CType(fDr("decValue"), String)
                            .Item(5) = CType(fDr("dteExpiryDate"), Date)
                            .Item(6) = fDr("strNote")
                        End With
                    End While

                    fDr.Close()
                End Using
            End If

            If NewPro.chkFOther.Checked = True Then
                Dim cmd As New SqlClient.SqlCommand("SELECT  strType, lngRow, strFieldName, strFieldType, strFieldValue FROM tblProjectsOther WHERE strProjNumber = @SQstrProjNumber", cn)
                cmd.Parameters.AddWithValue("@SQstrProjNumber", strOldProjID)

                Using Dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While Dr.Read
                        ' The table is filled by position 0 to 4, but the save reads it by column
                        ' name: OtherType, Row, FieldName, FieldType, Value. Those must therefore
                        ' be dtFO's first five columns, in that order.
                        With CopiedPro.dtFO.Rows.Add
                            .Item(0) = CType(Dr("strType"), String)
                            .Item(1) = CType(Dr("lngRow"), String)
                            .Item(2) = CType(Dr("strFieldName"), String)
                            .Item(3) = CType(Dr("strFieldType"), String)
                            .Item(4) = CType(Dr("strFieldValue"), String)
                        End With
                    End While

                    Dr.Close()
                End Using

                ' LoadFO is called once the table holds the copied rows.
                CopiedPro.LoadFO()

            End If

            If NewPro.chkCheckList.Checked = True Then

                ' The second UNION branch lists each field of the module with a NULL project. The
                ' first branch adds a row for each field that has a stored value for the source
                ' project. Sorting by field and then by project descending puts a field's stored
                ' row ahead of its template row, because NULL sorts lowest.
                Dim Cmd As New SqlClient.SqlCommand("SELECT * FROM (SELECT tblProjectsCheckList.strProjNumber, tblOptLineFields.intModule, tblOptLineFields.strField, tblOptLineFields.strCaption, ISNULL(tblProjectsCheckList.strValue, '') AS strValue , tblOptLineFields.bitMandatory, tblOptLineFields.intType FROM tblOptLineFields LEFT OUTER JOIN tblProjectsCheckList ON tblOptLineFields.strField = tblProjectsCheckList.strField WHERE intModule = @intModule  AND tblProjectsCheckList.strProjNumber = @strProject UNION ALL SELECT NULL AS strProjNumber, intModule, strField, strCaption, '' AS strValue, bitMandatory, intType FROM tblOptLineFields WHERE (intModule = @intModule))z ORDER BY  strField,strProjNumber desc", cn)
                Cmd.Parameters.AddWithValue("@intModule", mEntEnums.PL_DocLineOptModule.Project)
                Cmd.Parameters.AddWithValue("@strProject", strOldProjID)

                Dim dtCheckList As New DataTable

                ' The adapter leaves an already open connection open, so the per-field option
                ' queries below can still run on it.
                Dim da As New SqlClient.SqlDataAdapter(Cmd)

                da.Fill(dtCheckList)

                da.Dispose()

                Dim strCurField As String = ""

                ' Only the first row of each field is used; later rows for the same field fail the
                ' strCurField check. This relies on the ORDER BY keeping a field's rows together.
                ' Example: field F1 with stored value Yes yields its stored row first, so the
                ' setup grid ticks it and the checklist grid gets Yes. Field F2 with no stored
                ' value gets only an unticked setup row.
                For Each dr As DataRow In dtCheckList.Rows
                    If Not strCurField = CType(dr(2), String) Then

                        ' Reads the field's options from position 3, ordered by value. The one
                        ' list object is attached as UserData to the setup row and, when one is
                        ' added, to the checklist row.
                        Dim Cmd2 As New SqlClient.SqlCommand("SELECT * FROM tblOptLineFieldLists WHERE intModule = @SQintModule AND strField = @SQstrField ORDER BY strValue", cn)
                        Cmd2.Parameters.AddWithValue("@SQintModule", CType(dr(1), Integer))
                        Cmd2.Parameters.AddWithValue("@SQstrField", CType(dr(2), String))

                        Dim lstOptions As New List(Of String)

                        Using dr2 As SqlClient.SqlDataReader = Cmd2.ExecuteReader
                            While dr2.Read
                                lstOptions.Add(CType(dr2(3), String))
                            End While

                            dr2.Close()
                        End Using

                        Dim r As C1.Win.C1FlexGrid.Row = CopiedPro.flxCheckListSetup.Rows.Add()
                        r.Item(1) = CType(dr(3), String)
                        ' A NULL project means the source project stored no value for this field.
                        ' The field is offered in setup but not added to the checklist.
                        If IsDBNull(dr(0)) Then
                            r.Item(2) = False
                        Else
                            r.Item(2) = True
                            Dim rx As C1.Win.C1FlexGrid.Row = CopiedPro.flxChecklist.Rows.Add()
                            rx.Item(1) = CType(dr(3), String)
                            ' Checklist columns: 1 caption, 2 value, 3 field key, 4 mandatory
                            ' flag, 5 type. The save reads the key from column 3, the value from
                            ' column 2 and the mandatory flag from column 4.
                            rx.Item(2) = CType(dr(4), String)
                            rx.Item(3) = CType(dr(2), String)
                            rx.Item(4) = CType(dr(5), Boolean)
                            rx.Item(5) = CType(dr(6), Integer)
                            rx.UserData = lstOptions
                        End If

                        r.Item(3) = CType(dr(2), String)
                        r.Item(4) = CType(dr(5), Boolean)
                        r.Item(5) = CType(dr(6), Integer)
                        r.UserData = lstOptions
                    End If

                    strCurField = CType(dr(2), String)
                Next

                ' Checklist rows are sorted ascending by column 5, the field's intType value.
                CopiedPro.flxChecklist.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 5)
            End If

        Catch ex As Exception

            ' Any load error is shown and the handler leaves. The Finally blocks still restore
            ' redraw, close the connection and dispose both forms.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub

        Finally

            ' All four grids are set back to redraw whether or not the budget branch turned redraw
            ' off.
            CopiedPro.flxBudget.Redraw = True
            CopiedPro.flxStageBudgeting.Redraw = True
            CopiedPro.flxStages.Redraw = True
            CopiedPro.flxParentStages.Redraw = True

            Try
                ' The connection is closed before the editor is shown, so it is not held open
                ' while the user edits. Errors from the close are ignored.
                If cn.State Then
                    cn.Close()
                End If
            Catch

            End Try

        End Try

        'Commit Changes to database.

        Do
100:
            ' Each pass shows the same editor instance, so after a failed save the user's edits
            ' are still there. Cancel leaves without writing anything.
            If CopiedPro.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            '-------Creates a transaction
            Dim trnAdd As SqlClient.SqlTransaction = Nothing

            Try

                ' Reopened on each attempt because the Finally of every attempt closes it.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Every delete and insert below runs on this transaction. A failure anywhere,
                ' including the mandatory checklist check near the end, also rolls back the main
                ' project row.
                trnAdd = cn.BeginTransaction

                'Copies project
                Dim Add As New SqlClient.SqlCommand("INSERT INTO tblProjects VALUES (@SQstrProjNumber,@SQstrProjName,@SQstrCustName,@SQuidCenterID,@SQintProjType,@SQintStatus,@SQdteSubmitted,@SQdteAccepted,@SQdteBegins,@SQdteEstComplete,@SQdteActComplete,@SQdecDeposit,@SQdteDepRec,@SQbitRetainAmt,@SQdecRetainAmt,@SQbitRetainPct,@SQdecRetainPct,@SQdteRetainEstRcpt,@SQdteRetainActRcpt,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrField7,@SQstrField8,@SQstrField9,@SQstrField10,@SQdteField11,@SQdteField12,@SQstrNotes,NEWID(),@SQstrSalesName)", cn, trnAdd)

                'insert into projects
                With CopiedPro
                    Add.Parameters.AddWithValue("@SQstrProjNumber", .txtNumber.Text).SqlDbType = SqlDbType.NVarChar
                    Add.Parameters.AddWithValue("@SQstrProjName", .txtName.Text).SqlDbType = SqlDbType.NVarChar
                    Add.Parameters.AddWithValue("@SQstrCustName", .txtCustNumber.Text).SqlDbType = SqlDbType.NVarChar
                    If .CenterID Is Nothing Then
                        Add.Parameters.AddWithValue("@SQuidCenterID", DBNull.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQuidCenterID", .CenterID).SqlDbType = SqlDbType.UniqueIdentifier
                    End If
                    ' An index below 1 covers both the placeholder (0) and no selection (-1), and
                    ' either stores NULL as the salesperson.
                    Add.Parameters.AddWithValue("@SQstrSalesName ", IIf(.cboSalesPerson.SelectedIndex < 1, DBNull.Value, .cboSalesPerson.Text)).SqlDbType = SqlDbType.NVarChar
                    ' The options are tested in the order Draw, Progress, Time. When none of these
                    ' is checked, the type saved is Budget.
                    Add.Parameters.AddWithValue("@SQintProjType", If(.optTypeDraw.Checked = True, mEntEnums.PL_ProjectType.Draw, If(.optTypeProgress.Checked = True, mEntEnums.PL_ProjectType.Progress, If(.optTypeTime.Checked = True, mEntEnums.PL_ProjectType.Time, mEntEnums.PL_ProjectType.Budget)))).SqlDbType = SqlDbType.TinyInt

                    Dim status As mEntEnums.PL_ProjectStatus

                    ' Inverse of the load-time status mapping. An index outside 0 to 9 leaves
                    ' status at its zero default.
                    Select Case .cboStatus.SelectedIndex
                        Case 0
                            status = mEntEnums.PL_ProjectStatus.Open
                        Case 1
                            status = mEntEnums.PL_ProjectStatus.Awaiting_Equipment
                        Case 2
                            status = mEntEnums.PL_ProjectStatus.In_Progress
                        Case 3
                            status = mEntEnums.PL_ProjectStatus.Equipment_Return
                        Case 4
                            status = mEntEnums.PL_ProjectStatus.Challenged
                        Case 5
                            status = mEntEnums.PL_ProjectStatus.Completed
                        Case 6
                            status = mEntEnums.PL_ProjectStatus.Monitoring
                        Case 7
                            status = mEntEnums.PL_ProjectStatus.Service_Only
                        Case 8
                            status = mEntEnums.PL_ProjectStatus.Projected
                        Case 9
                            status = mEntEnums.PL_ProjectStatus.Proposal_Requested
                    End Select

                    Add.Parameters.AddWithValue("@SQintStatus", status).SqlDbType = SqlDbType.TinyInt
                    Add.Parameters.AddWithValue("@SQdteSubmitted", .dtpPSSubmitted.Value)
                    ' A ticked box means no date and writes NULL; an unticked box writes the
                    ' picker value. This holds for each optional date that follows.
                    If Not .chkPSAccept.Checked Then
                        Add.Parameters.AddWithValue("@SQdteAccepted", .dtpPSAccepted.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteAccepted", DBNull.Value)
                    End If

                    If Not .chkPSBegun.Checked Then
                        Add.Parameters.AddWithValue("@SQdteBegins", .dtpPSBegins.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteBegins", DBNull.Value)
                    End If

                    If Not .chkPSEstimated.Checked Then
                        Add.Parameters.AddWithValue("@SQdteEstComplete", .dtpPSEstCompleted.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteEstComplete", DBNull.Value)
                    End If

                    If Not .chkPSCompleted.Checked Then
                        Add.Parameters.AddWithValue("@SQdteActComplete", .dtpPSActCompleted.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteActComplete", DBNull.Value)
                    End If

                    Add.Parameters.AddWithValue("@SQdecDeposit", .nudDeposit.Value)

                    If Not .chkDepRec.Checked Then
                        Add.Parameters.AddWithValue("@SQdteDepRec", .dtpDepositRec.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteDepRec", DBNull.Value)
                    End If

                    Add.Parameters.AddWithValue("@SQbitRetainAmt", .optRetainAmt.Checked)
                    Add.Parameters.AddWithValue("@SQdecRetainAmt", .nudRetainAmt.Value)
                    Add.Parameters.AddWithValue("@SQbitRetainPct", .optRetainPct.Checked)
                    Add.Parameters.AddWithValue("@SQdecRetainPct", .nudRetainPct.Value)

                    If Not .chkRetainEstRec.Checked Then
                        Add.Parameters.AddWithValue("@SQdteRetainEstRcpt", .dtpRetainEstRec.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteRetainEstRcpt", DBNull.Value)
                    End If

                    If Not .chkRetainActRec.Checked Then
                        Add.Parameters.AddWithValue("@SQdteRetainActRcpt", .dtpRetainActRec.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteRetainActRcpt", DBNull.Value)
                    End If
                    Add.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                    Add.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                    Add.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                    Add.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                    Add.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                    Add.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
                    Add.Parameters.AddWithValue("@SQstrField7", .txtField7.Text)
                    Add.Parameters.AddWithValue("@SQstrField8", .txtField8.Text)
                    Add.Parameters.AddWithValue("@SQstrField9", .txtField9.Text)
                    Add.Parameters.AddWithValue("@SQstrField10", .txtField10.Text)

                    If Not .chkField11.Checked Then
                        Add.Parameters.AddWithValue("@SQdteField11", .dtpField11.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteField11", DBNull.Value)
                    End If

                    If Not .chkField12.Checked Then
                        Add.Parameters.AddWithValue("@SQdteField12", .dtpField12.Value)
                    Else
                        Add.Parameters.AddWithValue("@SQdteField12", DBNull.Value)
                    End If

                    Add.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)
                End With

                ' The main row is inserted before any detail rows.
                Add.ExecuteNonQuery()

                'INSERT All related tables.
                'Payment Schedule
                For Each Pay As ListViewItem In CopiedPro.lvwPaySchedule.Items
                    ' Detail rows are written under the editor's new project number, not the
                    ' source number.
                    Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsPay (strProjNumber,strDueOn,decAmount,decPercent,dteEstimated,dteActual,txtCompletion) VALUES (@SQstrProjNumber,@SQstrDueOn,@SQdecAmount,@SQdecPercent,@SQdteEstimated,@SQdteActual,@SQtxtCompletion)", cn, trnAdd)
                    Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                    Add2.Parameters.AddWithValue("@SQstrDueOn", Pay.Text)
                    ' CType turns the "#,##0.00" display text back into a Decimal. For example,
                    ' 1,234.50 gives 1234.50 when the current culture uses comma grouping.
                    Add2.Parameters.AddWithValue("@SQdecAmount", CType(Pay.SubItems(1).Text, Decimal))
                    Add2.Parameters.AddWithValue("@SQdecPercent", CType(Pay.SubItems(2).Text, Decimal))

                    ' " --- " and any other text that is not a date fails IsDate and saves as
                    ' NULL.
                    If IsDate(Pay.SubItems(3).Text) Then
                        Add2.Parameters.AddWithValue("@SQdteEstimated", CType(Pay.SubItems(3).Text, Date))
                    Else
                        Add2.Parameters.AddWithValue("@SQdteEstimated", DBNull.Value)
                    End If

                    If IsDate(Pay.SubItems(4).Text) Then
                        Add2.Parameters.AddWithValue("@SQdteActual", CType(Pay.SubItems(4).Text, Date))
                    Else
                        Add2.Parameters.AddWithValue("@SQdteActual", DBNull.Value)
                    End If

                    Add2.Parameters.AddWithValue("@SQtxtCompletion", Pay.SubItems(5).Text)

                    Add2.ExecuteNonQuery()
                Next

                'Budget
                For I As Integer = CopiedPro.flxBudget.Rows.Count - 1 To 1 Step -1
                    ' Rows with an empty or unset part number are removed from the grid first. The
                    ' loop walks from the bottom so a removal does not shift rows still to be
                    ' visited. The removal changes the editor's own grid, so a retry after a
                    ' failed save starts without those rows.
                    If Len(CStr(CopiedPro.flxBudget.Item(I, 2))) <= 0 Then
                        CopiedPro.flxBudget.Rows.Remove(I)
                    End If
                Next

                ' Row 0 is the header. Each remaining row needs numeric quantity, cost and
                ' revenue, or CDec raises and the save rolls back.
                For I As Integer = 1 To CopiedPro.flxBudget.Rows.Count - 1
                    Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsBudgets (strProjNumber,strPartNumber,decQty,decCost,decRevenue,strStage) VALUES (@SQstrProjNumber,@SQstrPartNumber,@SQdecQty,@SQdecCost,@SQdecRevenue,@SQstrStage)", cn, trnAdd)

                    Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                    Add2.Parameters.AddWithValue("@SQstrPartNumber", CStr(CopiedPro.flxBudget.Item(I, 2)))
                    Add2.Parameters.AddWithValue("@SQdecQty", CDec(CopiedPro.flxBudget.Item(I, 4)))
                    Add2.Parameters.AddWithValue("@SQdecCost", CDec(CopiedPro.flxBudget.Item(I, 5)))
                    Add2.Parameters.AddWithValue("@SQdecRevenue", CDec(CopiedPro.flxBudget.Item(I, 6)))
                    Add2.Parameters.AddWithValue("@SQstrStage", CStr(CopiedPro.flxBudget.Item(I, 1)))

                    Add2.ExecuteNonQuery()
                Next

                'Contacts
                For Each gCont As ListViewItem In CopiedPro.lvwContacts.Items
                    Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsContact (strProjNumber,strName,strContact,strStreet1,strStreet2,strCity,strProvince,strPostal,strPhone) VALUES (@SQstrProjNumber,@SQstrName,@SQstrContact,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrPhone)", cn, trnAdd)
                    Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                    Add2.Parameters.AddWithValue("@SQstrName", gCont.Text)
                    Add2.Parameters.AddWithValue("@SQstrContact", CType(gCont.SubItems(1).Text, String))
                    Add2.Parameters.AddWithValue("@SQstrStreet1", CType(gCont.SubItems(2).Text, String))
                    Add2.Parameters.AddWithValue("@SQstrStreet2", CType(gCont.SubItems(3).Text, String))
                    Add2.Parameters.AddWithValue("@SQstrCity", CType(gCont.SubItems(4).Text, String))
                    Add2.Parameters.AddWithValue("@SQstrProvince", CType(gCont.SubItems(5).Text, String))
                    Add2.Parameters.AddWithValue("@SQstrPostal", CType(gCont.SubItems(6).Text, String))
                    Add2.Parameters.AddWithValue("@SQstrPhone", CType(gCont.SubItems(7).Text, String))

                    Add2.ExecuteNonQuery()
                Next

                'Problem Log
                For Each gProb As ListViewItem In CopiedPro.lvwProblem.Items
                    Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsProblems (strProjNumber,strProblem,strReportedBy,dteReportedOn,dteResolved,strProblemDesc,strResolution) VALUES (@SQstrProjNumber,@SQstrProblem,@SQstrReportedBy,@SQdteReportedOn,@SQdteResolved,@SQstrProblemDesc,@SQstrResolution)", cn, trnAdd)
                    Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                    Add2.Parameters.AddWithValue("@SQstrProblem", gProb.Text)
                    Add2.Parameters.AddWithValue("@SQstrReportedBy", gProb.SubItems(1).Text)
                    ' The reported date has no IsDate guard, so text that is not a date raises and
                    ' rolls back the save. The resolved date below falls back to NULL instead.
                    Add2.Parameters.AddWithValue("@SQdteReportedOn", CType(gProb.SubItems(2).Text, Date))
                    If IsDate(gProb.SubItems(3).Text) Then
                        Add2.Parameters.AddWithValue("@SQdteResolved", CType(gProb.SubItems(3).Text, Date))
                    Else
                        Add2.Parameters.AddWithValue("@SQdteResolved", DBNull.Value)
                    End If

                    Add2.Parameters.AddWithValue("@SQstrProblemDesc", gProb.SubItems(4).Text)
                    Add2.Parameters.AddWithValue("@SQstrResolution", gProb.SubItems(5).Text)

                    Add2.ExecuteNonQuery()
                Next

                'Proj log
                For Each gPro As ListViewItem In CopiedPro.lvwLog.Items
                    Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsLog (strProjNumber,strEntryTitle,strEnteredBy,dteEntryDate,strDesc) VALUES (@SQstrProjNumber,@SQstrEntryTitle,@SQstrEnteredBy,@SQdteEntryDate,@SQstrDesc)", cn, trnAdd)
                    Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                    Add2.Parameters.AddWithValue("@SQstrEntryTitle", gPro.Text)
                    Add2.Parameters.AddWithValue("@SQstrEnteredBy", gPro.SubItems(1).Text)
                    ' The entry date is parsed from its short-date text without a guard; text that
                    ' is not a date raises and rolls back the save.
                    Add2.Parameters.AddWithValue("@SQdteEntryDate", CType(gPro.SubItems(2).Text, Date))
                    Add2.Parameters.AddWithValue("@SQstrDesc", gPro.SubItems(3).Text)

                    Add2.ExecuteNonQuery()
                Next

                'Copy Files
                Try

                    ' Deletes any file rows already stored under the new number, then bulk-inserts
                    ' the editor's file list, all inside the transaction. An exception anywhere in
                    ' this step is caught and discarded, so the save goes on to resources.
                    Dim Add2 As New SqlClient.SqlCommand("DELETE FROM tblProjectF WHERE strProjNumber = @SQstrProjNumber", cn, trnAdd)
                    Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                    Add2.ExecuteNonQuery()

                    ' oFileList is turned into a DataTable whose column names are the source side
                    ' of the mappings below.
                    Dim bulkT1 As DataTable = ConvertToDataTable(CopiedPro.oFileList)

                    'attach table to sqlbulkcopy object
                    Using bulkCopy As New SqlClient.SqlBulkCopy(cn, SqlClient.SqlBulkCopyOptions.Default + SqlClient.SqlBulkCopyOptions.KeepIdentity, trnAdd)

                        'table name
                        bulkCopy.DestinationTableName = "tblProjectF"

                        'map columns if necessary
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strVendName", "strProjNumber"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strType", "strType"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("intSize", "intSize"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("imgFile", "imgFile"))

                        'write to server
                        bulkCopy.WriteToServer(bulkT1)
                    End Using

                Catch ex As Exception

                End Try


                'Delete all reosurces
                Dim Del As New SqlClient.SqlCommand("DELETE FROM tblProjectsResources WHERE strProjNumber = @SQProjID", cn, trnAdd)
                Del.Parameters.AddWithValue("@SQProjID", CopiedPro.txtNumber.Text)
                ' Resources, insurance, guarantees, other fields and checklist follow the same
                ' pattern: delete any rows under the new number, then insert the editor's rows.
                Del.ExecuteNonQuery()

                For Each gRes As C1.Win.C1FlexGrid.Row In CopiedPro.flxResources.Rows
                    ' Row 0 is the header, and rows without an asset code are skipped. Both dates
                    ' are cut to their date part, and a left date that is not a date saves as
                    ' NULL.
                    If gRes.Index > 0 And Not IsNothing(gRes.Item(1)) Then
                        Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsResources (strProjNumber,strAssetCode,strReference,dteAssignedDate,dteLeftDate) VALUES (@SQstrProjNumber,@SQstrPartNumber,@SQstrReference,@SQdteAssignedDate,@SQdteLeftDate)", cn, trnAdd)

                        Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                        Add2.Parameters.AddWithValue("@SQstrPartNumber", gRes.Item(1))
                        ' Only the reference in column 3 is saved besides the code and dates. The
                        ' description in column 2 comes from tblInv and is not stored.
                        Add2.Parameters.AddWithValue("@SQstrReference", gRes.Item(3))
                        Add2.Parameters.AddWithValue("@SQdteAssignedDate", CType(gRes.Item(4), Date).Date)
                        Add2.Parameters.AddWithValue("@SQdteLeftDate", If(IsDate(gRes.Item(5)), CObj(CType(gRes.Item(5), Date).Date), DBNull.Value))
                        Add2.ExecuteNonQuery()
                    End If
                Next

                'Delete all insurance
                Del = New SqlClient.SqlCommand("DELETE FROM tblProjectsInsurance WHERE strProjNumber = @SQProjID", cn, trnAdd)
                Del.Parameters.AddWithValue("@SQProjID", CopiedPro.txtNumber.Text)
                Del.ExecuteNonQuery()

                For Each gIns As C1.Win.C1FlexGrid.Row In CopiedPro.flxFInsurance.Rows
                    ' Insurance rows need columns 1 to 4 set; the note in column 5 is optional. A
                    ' value that is not numeric or an expiry that is not a date raises and rolls
                    ' back the whole save.
                    If gIns.Index > 0 And Not IsNothing(gIns.Item(1)) And Not IsNothing(gIns.Item(3)) And Not IsNothing(gIns.Item(2)) And Not IsNothing(gIns.Item(4)) Then
                        Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsInsurance (strProjNumber, decInsuredValue, strPolicyNumber, strDescription, dteExpiryDate, strNote) VALUES  (@SQstrProjNumber, @SQdecInsuredValue, @SQstrPolicyNumber, @SQstrDescription, @SQdteExpiryDate, @SQstrNote)", cn, trnAdd)

                        Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                        Add2.Parameters.AddWithValue("@SQdecInsuredValue", CType(gIns.Item(1), Decimal))
                        Add2.Parameters.AddWithValue("@SQstrPolicyNumber", CType(gIns.Item(2), String))
                        Add2.Parameters.AddWithValue("@SQstrDescription", CType(gIns.Item(3), String))
                        Add2.Parameters.AddWithValue("@SQdteExpiryDate", CType(gIns.Item(4), Date).Date)
                        If Not IsNothing(gIns.Item(5)) Then
                            Add2.Parameters.AddWithValue("@SQstrNote", CType(gIns.Item(5), String))
                        Else
                            Add2.Parameters.AddWithValue("@SQstrNote", "")
                        End If

                        Add2.ExecuteNonQuery()
                    End If
                Next

                'Delete all guarantees
                Del = New SqlClient.SqlCommand("DELETE FROM tblProjectsGuarantees WHERE strProjNumber = @SQProjID", cn, trnAdd)
                Del.Parameters.AddWithValue("@SQProjID", CopiedPro.txtNumber.Text)
                Del.ExecuteNonQuery()

                For Each gIns As C1.Win.C1FlexGrid.Row In CopiedPro.flxFGuarantees.Rows
                    ' Guarantee rows need columns 1 to 5 set. Column 4 is converted to Decimal and
                    ' column 5 to Date, so text that does not convert raises and rolls back the
                    ' save.
                    If gIns.Index > 0 And Not IsNothing(gIns.Item(1)) And Not IsNothing(gIns.Item(5)) And Not IsNothing(gIns.Item(2)) And Not IsNothing(gIns.Item(3)) And Not IsNothing(gIns.Item(4)) Then
                        Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsGuarantees (strProjNumber, strGuarantorName, strContactNumber, strEmail, decValue, dteExpiryDate, strNote) VALUES (@SQstrProjNumber, @SQstrGuarantorName, @SQstrContactNumber, @SQstrEmail, @SQdecValue, @SQdteExpiryDate, @SQstrNote)", cn, trnAdd)

                        Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                        Add2.Parameters.AddWithValue("@SQstrGuarantorName", CType(gIns.Item(1), String))
                        Add2.Parameters.AddWithValue("@SQstrContactNumber", CType(gIns.Item(2), String))
                        Add2.Parameters.AddWithValue("@SQstrEmail", CType(gIns.Item(3), String))
                        Add2.Parameters.AddWithValue("@SQdecValue", CType(gIns.Item(4), Decimal))
                        Add2.Parameters.AddWithValue("@SQdteExpiryDate", CType(gIns.Item(5), Date).Date)
                        If Not IsNothing(gIns.Item(6)) Then
                            Add2.Parameters.AddWithValue("@SQstrNote", CType(gIns.Item(6), String))
                        Else
                            Add2.Parameters.AddWithValue("@SQstrNote", "")
                        End If

                        Add2.ExecuteNonQuery()
                    End If
                Next

                'Delete All Other Field Data
                Del = New SqlClient.SqlCommand("DELETE FROM tblProjectsOther WHERE strProjNumber = @SQProjID", cn, trnAdd)
                Del.Parameters.AddWithValue("@SQProjID", CopiedPro.txtNumber.Text)
                Del.ExecuteNonQuery()

                ' Every row of dtFO is written, with no check for blank rows.
                For Each gRow As DataRow In CopiedPro.dtFO.Rows
                    Dim Add2 As New SqlClient.SqlCommand("INSERT INTO tblProjectsOther (strProjNumber, strType, lngRow, strFieldName, strFieldType, strFieldValue) VALUES (@SQstrProjNumber, @SQstrType, @SQlngRow, @SQstrFieldName, @SQstrFieldType, @SQstrFieldValue)", cn, trnAdd)

                    Add2.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                    Add2.Parameters.AddWithValue("@SQstrType", CType(gRow("OtherType"), String))
                    Add2.Parameters.AddWithValue("@SQlngRow", CType(gRow("Row"), String))
                    Add2.Parameters.AddWithValue("@SQstrFieldName", CType(gRow("FieldName"), String))
                    Add2.Parameters.AddWithValue("@SQstrFieldType", CType(gRow("FieldType"), String))
                    Add2.Parameters.AddWithValue("@SQstrFieldValue", CType(gRow("Value"), String))

                    Add2.ExecuteNonQuery()
                Next

                'Delete al checklist data
                Del = New SqlClient.SqlCommand("DELETE FROM tblProjectsCheckList WHERE strProjNumber = @SQstrProjNumber", cn, trnAdd)
                Del.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                Del.ExecuteNonQuery()

                ' One command is reused for every checklist row. Parameters.Clear before each row
                ' gives it a fresh set of three parameters instead of adding the names again.
                Dim AddCheckList As New SqlClient.SqlCommand("INSERT INTO tblProjectsCheckList VALUES (@SQstrProjNumber, @SQstrField, @SQstrValue)", cn, trnAdd)

                Dim cntr As Integer = 0

                For I As Integer = 1 To CopiedPro.flxChecklist.Rows.Count - 1
                    cntr = cntr + 1

                    AddCheckList.Parameters.Clear()

                    AddCheckList.Parameters.AddWithValue("@SQstrProjNumber", CopiedPro.txtNumber.Text)
                    AddCheckList.Parameters.AddWithValue("@SQstrField", CopiedPro.flxChecklist.Item(I, 3))
                    ' Column 3 holds the field key and column 2 the value entered, matching how
                    ' the load filled the checklist rows.
                    AddCheckList.Parameters.AddWithValue("@SQstrValue", CopiedPro.flxChecklist.Item(I, 2))

                    ' A mandatory row whose value is blank after Trim throws before its insert.
                    ' The Catch rolls back every write so far and shows the message, and the loop
                    ' reopens the editor so the value can be filled in. Example: a mandatory field
                    ' left as two spaces trims to an empty string and stops the save.
                    If CBool(CopiedPro.flxChecklist.Item(I, 4)) = True Then
                        If CType(CopiedPro.flxChecklist.Item(I, 2), String).Trim = "" Then
                            Throw (New InvalidUserOperationException("Check List - " & CopiedPro.flxChecklist.Item(I, 1) & " is a mandatory field!"))
                        End If
                    End If

                    AddCheckList.ExecuteNonQuery()

                Next

                ' Commit comes before the refresh calls below, so the copied project is already
                ' stored when they run.
                trnAdd.Commit()

                ' Pick up changes done by other users.
                MainForm.RefreshAllForms()

                ' RefreshForm runs only when PL_VPNModeOn is set. DoSearch is then given the new
                ' project number.
                If mSysVariables.PL_VPNModeOn Then
                    RefreshForm()
                End If

                DoSearch(CopiedPro.txtNumber.Text, True)

                ' Leaving the loop here, after a commit, is the path that reaches the reset of the
                ' loading flag.
                Exit Do

            Catch ex As Exception
                ' The rollback is wrapped so a failed rollback does not replace the original error
                ' shown next. trnAdd is Nothing when the failure came before BeginTransaction.
                Try
                    If Not trnAdd Is Nothing Then
                        trnAdd.Rollback()
                    End If
                Catch

                End Try

                ' After the error is shown the loop repeats and the editor reopens.
                ErrorDialog.Show(ex, Me, False)
            Finally

                Try
                    ' Closed after every attempt, successful or not, and reopened by the next
                    ' attempt. Errors from the close are ignored.
                    If cn.State Then
                        cn.Close()
                    End If
                Catch

                End Try

            End Try

        Loop

        ' Reached only after a successful commit.
        CopiedPro.blnIsloading = False

        Finally
            ' Runs on every exit after both forms were created: a cancel, a load error or a
            ' successful save.
            NewPro.Dispose()
            CopiedPro.Dispose()
        End Try

    End Sub

End Class
End Namespace
