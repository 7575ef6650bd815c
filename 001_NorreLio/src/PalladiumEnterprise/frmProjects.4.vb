' Edits one existing project end to end: it loads the project row and every child table from SQL
' Server into a new frmProject dialog, shows that dialog modally, and writes the result back when
' the user confirms. All database work runs on the shared connection cn, which is opened on demand
' and closed in each Finally block. Loading is a fixed series of one query per section, and each
' save path mirrors that load field by field. Saving updates the main row, then deletes and
' reinserts every child table inside one transaction, so any failure rolls the whole save back. A
' Do loop re-shows the dialog after a failed save, so the user can correct the data and retry,
' until the save succeeds or the dialog is cancelled.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon
Imports NorreLio.Palladium.Common.Settings
Imports System.IO
Imports System.Data.SqlClient
Imports MimeKit
Imports System.Linq

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProjects
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the Edit button. It works in two phases. The first fills a fresh frmProject from the
    ''' database for the selected project. The second loops on the modal dialog and saves each time
    ''' the user confirms. The loop ends on a successful commit or on cancel, and the dialog is
    ''' disposed on every exit path.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Holds the project number of the selected row. It is the text of the item's first column,
        ' and it keys every load query and the WHERE clause of the main UPDATE.
        Dim strID As String
        ' Nothing happens when no project is selected, so the code below can always read
        ' SelectedItems(0).
        If lvwProjects.SelectedItems.Count = 0 Then Exit Sub

99:     strID = lvwProjects.SelectedItems(0).Text
        Dim frm As New frmProject
        ' Set only by the load Catch. The Finally block then disposes the half-filled dialog,
        ' which is not shown.
        Dim blnLoadFailed As Boolean = False

        Try

            ' Stays True while the dialog's controls are being filled, and is set back to False
            ' just before the dialog is first shown.
            frm.blnIsloading = True

            ' cn is shared across the form and may already be open, so it is opened only when it
            ' is not. The Finally block below closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'populate Sales Persons selector/combobox
            frm.cboSalesPerson.Items.Clear()
            ' Index 0 is the "-- None --" entry. On save, any SelectedIndex below 1 is written as
            ' a NULL sales name.
            frm.cboSalesPerson.Items.Add("-- None --")
            ' Lists only active sales persons who are not workshop technicians. A project's stored
            ' name outside that set is added separately below.
            Dim cmdSalesPerson As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
            Using rdrSalesPerson As SqlDataReader = cmdSalesPerson.ExecuteReader()
                While rdrSalesPerson.Read
                    frm.cboSalesPerson.Items.Add(CStr(rdrSalesPerson.Item(0)))
                End While : rdrSalesPerson.Close()
            End Using
            ' Starts on "-- None --". The sales-person column of the project row then picks the
            ' real entry.
            frm.cboSalesPerson.SelectedIndex = 0

            ' The row is read by column position, not by name. The table's column order must
            ' therefore match the indexes used below: 0 number, 1 name, 2 customer, 3 center id, 4
            ' type, 5 status, 6-10 schedule dates, 11-12 deposit, 13-18 holdback, 19-30 custom
            ' fields, 31 notes, 33 sales name.
            Dim cmdMain As New SqlCommand("SELECT * FROM tblProjects WHERE strProjNumber = @SQProjID", cn)
            cmdMain.Parameters.AddWithValue("@SQProjID", strID)
            Using rdrMain As SqlDataReader = cmdMain.ExecuteReader()

                rdrMain.Read()

                With frm
                    .txtNumber.Text = rdrMain.Item(0)
                    .txtName.Text = rdrMain.Item(1)
                    .txtCustNumber.Text = rdrMain.Item(2)
                    ' A NULL center leaves CenterID as Nothing. The center-name lookup below is
                    ' then skipped, and the save writes DBNull.
                    If rdrMain.IsDBNull(3) Then .CenterID = Nothing Else .CenterID = rdrMain.Item(3)

                    'Set Sales Person
                    If rdrMain.IsDBNull(33) Then
                        .cboSalesPerson.SelectedIndex = 0
                    Else
                        ' FindStringExact returns -1 when the stored name is not in the list,
                        ' so the stored name is added before it is selected. Only active sales
                        ' persons who are not workshop technicians are listed otherwise.
                        If .cboSalesPerson.FindStringExact(CStr(rdrMain.Item(33))) < 0 Then .cboSalesPerson.Items.Add(CStr(rdrMain.Item(33)))
                        ' FindStringExact is run again after the possible Add, so the index always
                        ' points at the entry whose text equals the stored name.
                        .cboSalesPerson.SelectedIndex = .cboSalesPerson.FindStringExact(CStr(rdrMain.Item(33)))
                    End If

                    ' Maps the stored type onto one of four option buttons. An unknown value
                    ' leaves all four unchecked, and the save would then write PL_BUDGET, because
                    ' that is the save's fallback branch.
                    Select Case CType(rdrMain.Item(4), PL_ProjectType)
                        Case PL_ProjectType.PL_BUDGET
                            .optTypeBudget.Checked = True
                        Case PL_ProjectType.PL_DRAW
                            .optTypeDraw.Checked = True
                        Case PL_ProjectType.PL_PROGRESS
                            .optTypeProgress.Checked = True
                        Case PL_ProjectType.PL_TIME
                            .optTypeTime.Checked = True
                    End Select

                    ' The combo index order here must match the reverse mapping in the save (index
                    ' 0 = PL_RFQ … 9 = PL_CUSTOM_FOUR). An unknown status leaves the combo's
                    ' current selection unchanged.
                    Select Case CType(rdrMain.Item(5), PL_ProjectStatus)
                        Case PL_ProjectStatus.PL_RFQ
                            .cboStatus.SelectedIndex = 0
                        Case PL_ProjectStatus.PL_OPEN_QUOTE
                            .cboStatus.SelectedIndex = 1
                        Case PL_ProjectStatus.PL_CLOSE_QUOTE
                            .cboStatus.SelectedIndex = 2
                        Case PL_ProjectStatus.PL_OPEN_PO
                            .cboStatus.SelectedIndex = 3
                        Case PL_ProjectStatus.PL_CLOSE_PO
                            .cboStatus.SelectedIndex = 4
                        Case PL_ProjectStatus.PL_ADJUST
                            .cboStatus.SelectedIndex = 5
                        Case PL_ProjectStatus.PL_CUSTOM_ONE
                            .cboStatus.SelectedIndex = 6
                        Case PL_ProjectStatus.PL_CUSTOM_TWO
                            .cboStatus.SelectedIndex = 7
                        Case PL_ProjectStatus.PL_CUSTOM_THREE
                            .cboStatus.SelectedIndex = 8
                        Case PL_ProjectStatus.PL_CUSTOM_FOUR
                            .cboStatus.SelectedIndex = 9
                    End Select

                    ' The submitted date is read without a DBNull check, so every project row must
                    ' have one.
                    .dtpPSSubmitted.Value = CDate(rdrMain.Item(6))
                    ' Pattern for nullable dates: a NULL puts the session date in the picker as a
                    ' placeholder and ticks the paired checkbox. On save, a ticked checkbox writes
                    ' DBNull instead of the picker value, so a NULL survives the round trip.
                    If Not rdrMain.IsDBNull(7) Then
                        .dtpPSAccepted.Value = CDate(rdrMain.Item(7))
                    Else
                        .dtpPSAccepted.Value = mSysVariables.dteSessionDate
                        .chkPSAccept.Checked = True
                    End If

                    If Not rdrMain.IsDBNull(8) Then
                        .dtpPSBegins.Value = CDate(rdrMain.Item(8))
                    Else
                        .dtpPSBegins.Value = mSysVariables.dteSessionDate
                        .chkPSBegun.Checked = True
                    End If

                    If Not rdrMain.IsDBNull(9) Then
                        .dtpPSEstCompleted.Value = CDate(rdrMain.Item(9))
                    Else
                        .dtpPSEstCompleted.Value = mSysVariables.dteSessionDate
                        .chkPSEstimated.Checked = True
                    End If

                    If Not rdrMain.IsDBNull(10) Then
                        .dtpPSActCompleted.Value = CDate(rdrMain.Item(10))
                    Else
                        .dtpPSActCompleted.Value = mSysVariables.dteSessionDate
                        .chkPSCompleted.Checked = True
                    End If

                    ' The deposit amount is converted without a DBNull check. The deposit-received
                    ' date follows the nullable-date pattern.
                    .nudDeposit.Value = CDec(rdrMain.Item(11))
                    If Not rdrMain.IsDBNull(12) Then
                        .dtpDepositRec.Value = CDate(rdrMain.Item(12))
                    Else
                        .dtpDepositRec.Value = mSysVariables.dteSessionDate
                        .chkDepRec.Checked = True
                    End If

                    ' Holdback information here
                    .optRetainAmt.Checked = CBool((rdrMain.Item(13)))
                    ' Holdback can be stated as an amount or as a percentage. Each option's bit
                    ' and value are loaded as separate columns (13-16), and the save writes all
                    ' four back unchanged.
                    .nudRetainAmt.Value = CDec(rdrMain.Item(14))
                    .optRetainPct.Checked = CBool((rdrMain.Item(15)))
                    .nudRetainPct.Value = CDec(rdrMain.Item(16))

                    ' The estimated and actual holdback receipt dates follow the same
                    ' nullable-date pattern as the schedule dates.
                    If Not rdrMain.IsDBNull(17) Then
                        .dtpRetainEstRec.Value = CDate(rdrMain.Item(17))
                    Else
                        .dtpRetainEstRec.Value = mSysVariables.dteSessionDate
                        .chkRetainEstRec.Checked = True
                    End If

                    If Not rdrMain.IsDBNull(18) Then
                        .dtpRetainActRec.Value = CDate(rdrMain.Item(18))
                    Else
                        .dtpRetainActRec.Value = mSysVariables.dteSessionDate
                        .chkRetainActRec.Checked = True
                    End If

                    'customer fields here
                    .txtField1.Text = rdrMain.Item(19)
                    ' Custom text fields 1-10 map one to one onto columns 19-28. The save writes
                    ' them back to strField1..strField10.
                    .txtField2.Text = rdrMain.Item(20)
                    .txtField3.Text = rdrMain.Item(21)
                    .txtField4.Text = rdrMain.Item(22)
                    .txtField5.Text = rdrMain.Item(23)
                    .txtField6.Text = rdrMain.Item(24)
                    .txtField7.Text = rdrMain.Item(25)
                    .txtField8.Text = rdrMain.Item(26)
                    .txtField9.Text = rdrMain.Item(27)
                    .txtField10.Text = rdrMain.Item(28)

                    ' Custom fields 11 and 12 are dates and use the checkbox-means-NULL pattern,
                    ' like the schedule dates.
                    If Not rdrMain.IsDBNull(29) Then
                        .dtpField11.Value = CDate(rdrMain.Item(29))
                    Else
                        .dtpField11.Value = mSysVariables.dteSessionDate
                        .chkField11.Checked = True
                    End If

                    If Not rdrMain.IsDBNull(30) Then
                        .dtpField12.Value = CDate(rdrMain.Item(30))
                    Else
                        .dtpField12.Value = mSysVariables.dteSessionDate
                        .chkField12.Checked = True
                    End If


                    ' Notes come from column 31. The sales person was read from 33 above, so
                    ' column 32 is not used by this load.
                    .txtNotes.Text = rdrMain.Item(31)

                End With

                ' The main reader must be closed before the next command runs on cn, which is why
                ' each section closes its reader before moving on.
                rdrMain.Close()

            End Using

            ' Builds a readable path for the center from up to five level names, e.g. levels
            ' "East", "Plant2" and NULLs give "East\Plant2".
            If Not IsNothing(frm.CenterID) Then

                Dim cmdLvL As New SqlCommand("SELECT strLvl1,strLvl2,strLvl3,strLvl4,strLvl5 FROM tblCenters WHERE uidCenterID = @SQCenterID", cn)
                cmdLvL.Parameters.AddWithValue("@SQCenterID", frm.CenterID)

                Dim strCenterFullName As String = ""
                Using rdrLvl As SqlDataReader = cmdLvL.ExecuteReader

                    ' Level 1 is taken without a DBNull check. Each later level is appended with a
                    ' backslash only when it is present.
                    rdrLvl.Read()

                    strCenterFullName = rdrLvl.Item(0)
                    If Not rdrLvl.IsDBNull(1) Then strCenterFullName &= "\" & CStr(rdrLvl.Item(1))
                    If Not rdrLvl.IsDBNull(2) Then strCenterFullName &= "\" & CStr(rdrLvl.Item(2))
                    If Not rdrLvl.IsDBNull(3) Then strCenterFullName &= "\" & CStr(rdrLvl.Item(3))
                    If Not rdrLvl.IsDBNull(4) Then strCenterFullName &= "\" & CStr(rdrLvl.Item(4))

                    rdrLvl.Close()

                End Using

                ' Only the display name goes to the dialog. The key stays in CenterID for the
                ' save.
                frm.txtCenterName.Text = strCenterFullName

            End If

            'get All the different pieces of the project that need to be populated
            'Start with the payment schedule info
            Dim cmdPayments As New SqlCommand("SELECT * FROM tblProjectsPay WHERE strProjNumber = @SQProjID", cn)
            ' Payment schedule rows fill lvwPaySchedule in the column order the save reads back:
            ' due-on, amount, percent, estimated, actual, completion text.
            cmdPayments.Parameters.AddWithValue("@SQProjID", strID)

            Using rdrPayments As SqlDataReader = cmdPayments.ExecuteReader() 'executereader() method reads a forward-only stream of data from the database

                While rdrPayments.Read
                    With rdrPayments
                        Dim lvlItm As ListViewItem = frm.lvwPaySchedule.Items.Add(CStr(.Item(1)))
                        ' Amounts are shown formatted, e.g. 1250 becomes "1,250.00". The save
                        ' turns this text back into a Decimal with CDec.
                        lvlItm.SubItems.Add(Format(CDec(.Item(2)), "#,##0.00"))
                        lvlItm.SubItems.Add(Format(CDec(.Item(3)), "#,##0.00"))
                        ' A NULL date is shown as " --- ". On save, IsDate rejects that text, so
                        ' it is written back as DBNull.
                        If .IsDBNull(4) Then : lvlItm.SubItems.Add(" --- ") : Else : lvlItm.SubItems.Add(Format(CDate(.Item(4)), "SHORT DATE")) : End If
                        If .IsDBNull(5) Then : lvlItm.SubItems.Add(" --- ") : Else : lvlItm.SubItems.Add(Format(CDate(.Item(5)), "SHORT DATE")) : End If
                        lvlItm.SubItems.Add(CStr(.Item(6)))
                    End With
                End While : rdrPayments.Close()

            End Using


            'Stages First Parent Stage

            Dim cmdStageParent As New SqlCommand("SELECT strParentStage FROM tblProjectsParentStages WHERE strProjNumber =  @SQProjID", cn)
            ' Only the parent stage name is loaded. It goes into grid column 1, and row 0 of each
            ' grid is left as the header row.
            cmdStageParent.Parameters.AddWithValue("@SQProjID", strID)

            With frm.flxParentStages
                ' Repainting is suspended while rows are added. The Finally block turns Redraw
                ' back on for every grid, on success and on failure alike.
                .Redraw = False

                Using rdrStageParent As SqlDataReader = cmdStageParent.ExecuteReader
                    While rdrStageParent.Read
                        ' Adds a row and fills column 1 in one expression. A NULL stage becomes ""
                        ' and is dropped as a blank row on save.
                        .Rows.Add()(1) = IIf(rdrStageParent.IsDBNull(0), "", rdrStageParent(0))
                    End While : rdrStageParent.Close()
                End Using

            End With

            'Stages Second Stage Details Here

            Dim cmdStage As New SqlCommand("SELECT strStage, strParentStage, dteDueDate,dteExpectedCloseDate,dteActualCloseDate,intPercentComplete FROM tblProjectsStages WHERE strProjNumber =  @SQProjID", cn)
            ' Stage grid columns: 1 stage, 2 parent stage, 3 due date, 4 expected close, 5 actual
            ' close, 6 percent complete. The save reads the same positions.
            cmdStage.Parameters.AddWithValue("@SQProjID", strID)

            With frm.flxStages
                .Redraw = False

                Using rdrStage As SqlDataReader = cmdStage.ExecuteReader

                    While rdrStage.Read

                        With rdrStage
                            Dim stgRow As Row = frm.flxStages.Rows.Add()
                            stgRow(1) = IIf(rdrStage.IsDBNull(0), "", rdrStage.Item(0))
                            stgRow(2) = IIf(rdrStage.IsDBNull(1), "", rdrStage.Item(1))
                            ' Due and expected-close dates are stored as text without a DBNull
                            ' check. The save converts them back with CDate(...).Date.
                            stgRow(3) = CStr(.Item(2))
                            stgRow(4) = CStr(.Item(3))
                            ' An empty actual-close date is kept as Nothing, not "". The save then
                            ' writes DBNull for it.
                            stgRow(5) = IIf(IsDBNull(.Item(4)), Nothing, .Item(4).ToString)
                            stgRow(6) = CInt(.Item(5))
                        End With

                    End While : rdrStage.Close()

                End Using

            End With


            ' The LEFT OUTER JOIN keeps budget lines whose part number has no row in tblInv, so
            ' every budget line of the project is returned.
            Dim cmdBudget As New SqlCommand("SELECT tblProjectsBudgets.strPartNumber, tblInv.strDesc, tblProjectsBudgets.decQty, " & _
                                            "tblProjectsBudgets.decCost, tblProjectsBudgets.decRevenue, tblProjectsBudgets.strStage " & _
                                            "FROM tblProjectsBudgets LEFT OUTER JOIN tblInv " & _
                                            "ON tblProjectsBudgets.strPartNumber = tblInv.strPartNumber " & _
                                            "WHERE tblProjectsBudgets.strProjNumber = @SQProjID", cn)

            cmdBudget.Parameters.AddWithValue("@SQProjID", strID)

            With frm.flxBudget
                .Redraw = False

                Using rdrBudget As SqlDataReader = cmdBudget.ExecuteReader
                    While rdrBudget.Read

                        With rdrBudget
                            Dim budRow As Row = frm.flxBudget.Rows.Add()
                            ' Budget grid columns: 1 stage, 2 part number, 3 description, 4
                            ' quantity, 5 cost, 6 revenue. The description is display only and is
                            ' not saved.
                            budRow(2) = CStr(.Item(0)) 'Part Number
                            budRow(3) = CStr(.Item(1)) 'Part Desc
                            budRow(4) = CDec(.Item(2)) 'Quantity
                            budRow(5) = CDec(.Item(3)) 'Cost
                            budRow(6) = CDec(.Item(4)) 'Revenue
                            budRow(1) = IIf(rdrBudget.IsDBNull(5), "", .Item(5)) ' Projects Stage
                        End With

                    End While : rdrBudget.Close()

                End Using

            End With


            'Months
            Dim cmdMonths As New SqlCommand("SELECT ISNULL(MAX(intMonth),1) as Months FROM tblProjectsStageBudgeting WHERE strProjNumber = @SQProjID", cn)
            cmdMonths.Parameters.AddWithValue("@SQProjID", strID)
            ' MAX over no rows is NULL, and ISNULL turns that into 1, so a project with no stage
            ' budgeting still shows one month. Stored months 1, 2 and 3 give 3.
            Dim months As Integer = cmdMonths.ExecuteScalar
            frm.nudMonthsToComplete.Value = months

            ' Rows are ordered by the lowest budget-line id of each stage, so stages appear in the
            ' order their first budget line was added. The inner join drops stages that have no
            ' budget line.
            Dim cmdStageBudgeting As New SqlCommand("SELECT T1.strStage, T1.intMonth, T1.intPercentage FROM tblProjectsStageBudgeting " & _
                                                    "T1 INNER JOIN (SELECT strStage, MIN(lngID) AS lngID FROM tblProjectsBudgets WHERE strProjNumber = @SQProjID GROUP BY strStage) T2 ON " & _
                                                    "T1.strStage = T2.strStage WHERE T1.strProjNumber = @SQProjID " & _
                                                    "ORDER BY T2.lngID, T1.strStage, T1.intMonth", cn)
            cmdStageBudgeting.Parameters.AddWithValue("@SQProjID", strID)

            With frm.flxStageBudgeting
                .Redraw = False
                ' tempStage tracks the current stage and interval tracks the column written last.
                ' Together they spread one stage's monthly rows across a single grid row.
                Dim tempStage As String = ""
                Dim interval As Integer = 1
                Dim r As Row

                Using rdr As SqlDataReader = cmdStageBudgeting.ExecuteReader
                    While rdr.Read

                        ' A new grid row starts whenever the stage name changes. This relies on
                        ' the ORDER BY keeping each stage's months together.
                        If tempStage <> CStr(rdr(0)) Then
                            tempStage = rdr(0)
                            r = frm.flxStageBudgeting.Rows.Add()
                            r(1) = CStr(rdr(0))
                            interval = 1
                        End If

                        ' interval is reset to 1 and incremented before use, so the first month
                        ' lands in column 2. Month n lands in column n+1, which is the column the
                        ' save reads for month n.
                        interval += 1

                        ' A failed assignment, such as one past the grid's last column, is ignored
                        ' and loading continues with the next row.
                        Try
                            r(interval) = CInt(rdr(2))
                        Catch
                        End Try

                    End While : rdr.Close()
                End Using

            End With

            ' Row 0 is the header, so a count above 1 means at least one budget line was loaded.
            ' Only then are the budget checkbox, stage list and totals set up.
            If frm.flxBudget.Rows.Count > 1 Then

                frm.chkBudget.Checked = True

                Dim dr As String = ""
                ' Joins the stage names into a pipe-separated list, e.g. stages "Design" and
                ' "Build" give "Design|Build|". As the budget stage column's ComboList, it offers
                ' them as drop-down choices.
                For i = 1 To frm.flxStages.Rows.Count - 1
                    dr &= frm.flxStages(i, 1) & "|"
                Next

                frm.flxBudget.Cols(1).ComboList = dr

                frm.CalcTotals()
            End If

            Dim cmdContact As New SqlCommand("SELECT * FROM tblProjectsContact WHERE strProjNumber = @SQProjID", cn)
            cmdContact.Parameters.AddWithValue("@SQProjID", strID)
            ' Contact columns 1-8 map, in order, to name, contact, street 1, street 2, city,
            ' province, postal code and phone. The save inserts them in the same order.
            Using rdrContact As SqlDataReader = cmdContact.ExecuteReader() 'executereader() method reads a forward-only stream of data from the database
                While rdrContact.Read
                    With rdrContact
                        Dim lvlItm As ListViewItem = frm.lvwContacts.Items.Add(CStr(.Item(1)))
                        lvlItm.SubItems.Add(CStr(.Item(2)))
                        lvlItm.SubItems.Add(CStr(.Item(3)))
                        lvlItm.SubItems.Add(CStr(.Item(4)))
                        lvlItm.SubItems.Add(CStr(.Item(5)))
                        lvlItm.SubItems.Add(CStr(.Item(6)))
                        lvlItm.SubItems.Add(CStr(.Item(7)))
                        lvlItm.SubItems.Add(CStr(.Item(8)))
                    End With
                End While : rdrContact.Close()

            End Using

            'Problem
            Dim cmdProblem As New SqlCommand("SELECT * FROM tblProjectsProblems WHERE strProjNumber = @SQProjID", cn)
            cmdProblem.Parameters.AddWithValue("@SQProjID", strID)
            ' Problem rows: the reported date is required and formatted as a short date. A NULL
            ' resolved date is shown as " --- ", and the save turns it back into DBNull.
            Using rdrProblem As SqlDataReader = cmdProblem.ExecuteReader() 'executereader() method reads a forward-only stream of data from the database
                While rdrProblem.Read
                    With rdrProblem
                        Dim lvlItm As ListViewItem = frm.lvwProblem.Items.Add(CStr(.Item(1)))
                        lvlItm.SubItems.Add(CStr(.Item(2)))
                        lvlItm.SubItems.Add(Format(CDate(.Item(3)), "SHORT DATE"))
                        If .IsDBNull(4) Then
                            lvlItm.SubItems.Add(" --- ")
                        Else
                            lvlItm.SubItems.Add(Format(CDate(.Item(4)), "SHORT DATE"))
                        End If
                        lvlItm.SubItems.Add(CStr(.Item(5)))
                        lvlItm.SubItems.Add(CStr(.Item(6)))
                    End With
                End While : rdrProblem.Close()

            End Using
            'LOG
            Dim cmdLog As New SqlCommand("SELECT * FROM tblProjectsLog WHERE strProjNumber = @SQProjID", cn)
            cmdLog.Parameters.AddWithValue("@SQProjID", strID)
            ' Log rows keep title, entered-by, short-date entry date and description, in the order
            ' the save reads them.
            Using rdrLog As SqlDataReader = cmdLog.ExecuteReader() 'executereader() method reads a forward-only stream of data from the database
                While rdrLog.Read
                    With rdrLog
                        Dim lvlItm As ListViewItem = frm.lvwLog.Items.Add(CStr(.Item(1)))
                        lvlItm.SubItems.Add(CStr(.Item(2)))
                        lvlItm.SubItems.Add(Format(CDate(.Item(3)), "SHORT DATE"))
                        lvlItm.SubItems.Add(CStr(.Item(4)))
                    End With
                End While : rdrLog.Close()
            End Using

            ' The file list is created fresh for this dialog. The save writes its entire contents
            ' back with a bulk copy.
            frm.oFileList = New List(Of clFile)

            'Files
            Dim cmdPFile As New SqlCommand("SELECT * FROM tblProjectF WHERE strProjNumber = @SQstrProjNumber", cn)
            cmdPFile.Parameters.AddWithValue("@SQstrProjNumber", strID)

            Using rdrPFile As SqlDataReader = cmdPFile.ExecuteReader() 'executereader() method reads a forward-only stream of data from the database
                While rdrPFile.Read
                    ' File columns are read by position. Column 0 is put in strVendName, and the
                    ' bulk copy on save maps strVendName back to strProjNumber.
                    Dim z As New clFile
                    z.strVendName = CStr(rdrPFile(0))
                    z.strFileName = CStr(rdrPFile(1))
                    z.dteModified = CDate(rdrPFile(2))
                    z.strType = CStr(rdrPFile(3))
                    z.intSize = CInt(rdrPFile(4))
                    z.strUserName = CStr(rdrPFile(5))
                    z.bitEnc = CBool(CStr(rdrPFile(6)))
                    z.imgFile = CType(rdrPFile(7), Byte())
                    frm.oFileList.Add(z)
                End While
            End Using

            'Resources
            Dim cmdResources As New SqlCommand("SELECT tblProjectsResources.strAssetCode, tblAssets.strAssetDesc, tblProjectsResources.strReference, tblProjectsResources.dteAssignedDate, tblProjectsResources.dteLeftDate " & _
                                               "FROM tblProjectsResources INNER JOIN tblAssets ON tblProjectsResources.strAssetCode = tblAssets.strAssetCode " & _
                                               "WHERE tblProjectsResources.strProjNumber =  @SQProjID", cn)

            cmdResources.Parameters.AddWithValue("@SQProjID", strID)

            Using rdrResources As SqlDataReader = cmdResources.ExecuteReader()

                While rdrResources.Read
                    ' Resource grid columns: 1 asset code, 2 asset description (display only), 3
                    ' reference, 4 assigned date, 5 left date. The left date may be DBNull, and
                    ' the save handles that.
                    Dim r As Row = frm.flxResources.Rows.Add()

                    r(1) = CStr(rdrResources("strAssetCode"))
                    r(2) = CStr(rdrResources("strAssetDesc"))
                    r(3) = CStr(rdrResources("strReference"))
                    r(4) = CDate(rdrResources("dteAssignedDate"))
                    r(5) = rdrResources("dteLeftDate")

                End While : rdrResources.Close()

            End Using
            'Insurance

            Dim cmdInsurance As New SqlCommand("SELECT lngID, strProjNumber, decInsuredValue, strPolicyNumber, strDescription, dteExpiryDate, strNote " & _
                                               "FROM tblProjectsInsurance WHERE strProjNumber =  @SQProjID", cn)

            cmdInsurance.Parameters.AddWithValue("@SQProjID", strID)

            Using rdrInsurance As SqlDataReader = cmdInsurance.ExecuteReader()

                While rdrInsurance.Read
                    ' The insured value is held as text in column 1, and the save turns it back
                    ' into a Decimal with CDec.
                    Dim r As Row = frm.flxFInsurance.Rows.Add()

                    r(1) = CStr(rdrInsurance("decInsuredValue"))
                    r(2) = CStr(rdrInsurance("strPolicyNumber"))
                    r(3) = CStr(rdrInsurance("strDescription"))
                    r(4) = CDate(rdrInsurance("dteExpiryDate"))
                    r(5) = rdrInsurance("strNote")
                End While : rdrInsurance.Close()

            End Using

            'Guarantees

            Dim cmdGuarantees As New SqlCommand("SELECT lngID, strProjNumber, strGuarantorName, strContactNumber, strEmail, " &
                                                "decValue, dteExpiryDate, strNote FROM tblProjectsGuarantees WHERE strProjNumber =  @SQProjID", cn)

            cmdGuarantees.Parameters.AddWithValue("@SQProjID", strID)

            Using rdrGuarantee As SqlDataReader = cmdGuarantees.ExecuteReader()

                While rdrGuarantee.Read
                    ' Guarantee grid columns: 1 name, 2 contact number, 3 email, 4 value, 5 expiry
                    ' date, 6 note. The save requires columns 1-5.
                    Dim r As Row = frm.flxFGuarantees.Rows.Add()

                    r(1) = CStr(rdrGuarantee("strGuarantorName"))
                    r(2) = CStr(rdrGuarantee("strContactNumber"))
                    r(3) = CStr(rdrGuarantee("strEmail"))
                    r(4) = CStr(rdrGuarantee("decValue"))
                    r(5) = CDate(rdrGuarantee("dteExpiryDate"))
                    r(6) = rdrGuarantee("strNote")
                End While : rdrGuarantee.Close()

            End Using


            Dim cmdOther As New SqlCommand("SELECT  strType, lngRow, strFieldName, strFieldType, strFieldValue FROM tblProjectsOther " & _
                                           "WHERE strProjNumber = @SQstrProjNumber", cn)
            ' txtNumber was filled from the same project row, so it holds the same number as strID
            ' at this point.
            cmdOther.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)

            Using rdrOther As SqlDataReader = cmdOther.ExecuteReader()
                While rdrOther.Read

                    ' Rows are filled by position, while the save reads them by the names
                    ' OtherType, Row, FieldName, FieldType and Value. dtFO's first five columns
                    ' must therefore be those, in that order.
                    Dim dr As DataRow = frm.dtFO.Rows.Add()
                    dr(0) = CStr(rdrOther("strType"))
                    dr(1) = CStr(rdrOther("lngRow"))
                    dr(2) = CStr(rdrOther("strFieldName"))
                    dr(3) = CStr(rdrOther("strFieldType"))
                    dr(4) = CStr(rdrOther("strFieldValue"))

                End While : rdrOther.Close()

            End Using
            'Check List
            Dim cmdCheckList As New SqlCommand("SELECT * FROM (" &
                                            "SELECT tblProjectsCheckList.strProjNumber, tblOptLineFields.intModule, tblOptLineFields.strField, tblOptLineFields.strCaption, " &
                                            "ISNULL(tblProjectsCheckList.strValue, '') AS strValue , tblOptLineFields.bitMandatory, tblOptLineFields.intType " &
                                            "FROM tblOptLineFields LEFT OUTER JOIN tblProjectsCheckList ON tblOptLineFields.strField = tblProjectsCheckList.strField " &
                                            "WHERE intModule = @intModule  AND tblProjectsCheckList.strProjNumber = @strProject " &
                                            "UNION ALL " &
                                            "SELECT NULL AS strProjNumber, intModule, strField, strCaption, '' AS strValue, bitMandatory, intType FROM tblOptLineFields " &
                                            "WHERE (intModule = @intModule))z " &
                                            "ORDER BY  strField,strProjNumber desc", cn)
            ' The first half of the UNION returns the project's saved values, and the second
            ' returns every field definition of the project module with a NULL project. Sorting by
            ' project descending puts the NULL row last within each field, so a saved value is
            ' seen first.
            cmdCheckList.Parameters.AddWithValue("@intModule", PL_DocLineOptModule.PL_PROJECT)
            cmdCheckList.Parameters.AddWithValue("@strProject", frm.txtNumber.Text)

            Dim dtCheckList As New DataTable
            Dim daCheckList As New SqlDataAdapter(cmdCheckList)
            ' The whole result is loaded into a DataTable first, so no reader is left open on cn
            ' while the per-field list queries in the loop run.
            daCheckList.Fill(dtCheckList) : daCheckList.Dispose()

            Dim lastField As String = ""

            For Each drLines As DataRow In dtCheckList.Rows

                ' Only the first row of each field is used. For a field with a saved value, e.g.
                ' rows (P1, "Color") then (NULL, "Color"), the P1 row is taken and the template
                ' row is skipped.
                If lastField <> CStr(drLines(2)) Then

                    ' Loads the allowed values for this field, taken from column 3 of the list
                    ' table. The same list object is attached as UserData to both grid rows.
                    Dim cmdlist As New SqlCommand("SELECT * FROM tblOptLineFieldLists WHERE intModule = @SQintModule AND strField = @SQstrField ORDER BY strValue", cn)
                    cmdlist.Parameters.AddWithValue("@SQintModule", CInt(drLines(1)))
                    cmdlist.Parameters.AddWithValue("@SQstrField", CStr(drLines(2)))
                    Dim strList As New List(Of String)
                    Using rdrList As SqlDataReader = cmdlist.ExecuteReader()
                        While rdrList.Read
                            strList.Add(rdrList(3))
                        End While : rdrList.Close()
                    End Using

                    ' The setup grid gets one row per field. Column 2 shows whether the project
                    ' already has a saved value for it.
                    Dim newRow As Row = frm.flxChecklistSetup.Rows.Add()
                    newRow(1) = CStr(drLines(3))
                    If IsDBNull(drLines((0))) Then
                        newRow(2) = False
                    Else
                        ' Only fields with a saved value are copied into the working checklist
                        ' grid. Its columns are caption, value, field key, mandatory flag and
                        ' type.
                        newRow(2) = True
                        Dim chkRow As Row = frm.flxChecklist.Rows.Add
                        chkRow(1) = CStr(drLines(3))
                        chkRow(2) = CStr(drLines(4))
                        chkRow(3) = CStr(drLines(2))
                        chkRow(4) = CBool(drLines(5))
                        chkRow(5) = CInt(drLines(6))
                        chkRow.UserData = strList
                    End If

                    newRow(3) = CStr(drLines(2))
                    newRow(4) = CBool(drLines(5))
                    newRow(5) = CInt(drLines(6))
                    newRow.UserData = strList
                End If
                lastField = CStr(drLines(2))
            Next
            ' The checklist is sorted by the type column (5) so fields of the same type are
            ' grouped.
            frm.flxChecklist.Sort(SortFlags.Ascending, 5)
            ' Called only after dtFO has been filled from tblProjectsOther.
            frm.LoadFO()

        Catch ex As Exception
            ' Any load failure is shown and ends the handler. The Finally block runs first and
            ' disposes the dialog, because blnLoadFailed is set.
            ErrorDialog.Show(ex, Me, False)
            blnLoadFailed = True
            Exit Sub
        Finally
            frm.flxBudget.Redraw = True
            frm.flxResources.Redraw = True
            frm.flxFInsurance.Redraw = True
            frm.flxFGuarantees.Redraw = True
            frm.flxStageBudgeting.Redraw = True
            frm.flxStages.Redraw = True
            frm.flxParentStages.Redraw = True
            Try
                ' Closing is wrapped so that a failure here cannot hide the original exception or
                ' block disposing the dialog.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            ' A successfully loaded dialog is kept for the show-and-save loop below.
            If blnLoadFailed Then frm.Dispose()
        End Try

        frm.blnIsloading = False

        ' Each pass shows the dialog. Cancel disposes it and leaves the handler. OK attempts the
        ' save, and a failed save falls through to the next pass, so the dialog reappears with the
        ' user's edits still in it.
        Do
200:        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then frm.Dispose() : Exit Sub
            ' Starts as Nothing, so the Catch can tell whether a transaction was ever begun before
            ' trying to roll it back.
            Dim sqltran As SqlClient.SqlTransaction = Nothing

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Every command below is created with this transaction. The main UPDATE and all
                ' child deletes and inserts then commit together or are rolled back together.
                sqltran = cn.BeginTransaction

                With frm
                    ' strProjNumber is set to the dialog's number, and the row is found by the old
                    ' number (strID). This lets the project number itself be changed.
                    Dim cmd As New SqlCommand("UPDATE tblProjects SET strProjNumber = @SQstrProjNumber,strProjName = @SQstrProjName," &
                                              "strCustName = @SQstrCustName,uidCenterID = @SQuidCenterID,intProjType = @SQintProjType," &
                                              "intStatus = @SQintStatus,dteSubmitted = @SQdteSubmitted,dteAccepted = @SQdteAccepted," &
                                              "dteBegins = @SQdteBegins,dteEstComplete = @SQdteEstComplete,dteActComplete = @SQdteActComplete," &
                                              "decDeposit = @SQdecDeposit,dteDepRec = @SQdteDepRec,bitRetainAmt = @SQbitRetainAmt,decRetainAmt = @SQdecRetainAmt," &
                                              "bitRetainPct = @SQbitRetainPct,decRetainPct = @SQdecRetainPct,dteRetainEstRcpt = @SQdteRetainEstRcpt," &
                                              "dteRetainActRcpt = @SQdteRetainActRcpt,strField1 = @SQstrField1,strField2 = @SQstrField2,strField3 = @SQstrField3," &
                                              "strField4 = @SQstrField4,strField5 = @SQstrField5,strField6 = @SQstrField6,strField7 = @SQstrField7,strField8 = @SQstrField8," &
                                              "strField9 = @SQstrField9,strField10 = @SQstrField10,dteField11 = @SQdteField11," &
                                              "dteField12 = @SQdteField12,strNotes = @SQstrNotes, strSalesName = @SQstrSalesName " &
                                              "WHERE strProjNumber = @SQOldProjNumber", cn, sqltran)

                    'tblProject
                    'tblProject
                    cmd.Parameters.AddWithValue("@SQstrProjNumber", .txtNumber.Text).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQstrProjName", .txtName.Text).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQstrCustName", .txtCustNumber.Text).SqlDbType = SqlDbType.NVarChar

                    ' A center that was never set, or was cleared, is written as NULL.
                    If .CenterID Is Nothing Then
                        cmd.Parameters.AddWithValue("@SQuidCenterID", DBNull.Value)
                    Else
                        cmd.Parameters.AddWithValue("@SQuidCenterID", .CenterID).SqlDbType = SqlDbType.UniqueIdentifier
                    End If

                    ' SelectedIndex 0 is "-- None --" and -1 means no selection. Both are saved as
                    ' NULL, and any other entry is saved by its text.
                    cmd.Parameters.AddWithValue("@SQstrSalesName", IIf(.cboSalesPerson.SelectedIndex < 1, DBNull.Value, .cboSalesPerson.Text)).SqlDbType = SqlDbType.NVarChar

                    ' The checks run in order draw, progress, time, and anything else falls back
                    ' to budget. This also covers a load that left all four options unchecked.
                    Dim intType As PL_ProjectType
                    If .optTypeDraw.Checked Then
                        intType = PL_ProjectType.PL_DRAW
                    ElseIf .optTypeProgress.Checked Then
                        intType = PL_ProjectType.PL_PROGRESS
                    ElseIf .optTypeTime.Checked Then
                        intType = PL_ProjectType.PL_TIME
                    Else
                        intType = PL_ProjectType.PL_BUDGET
                    End If

                    cmd.Parameters.AddWithValue("@SQintProjType", intType).SqlDbType = SqlDbType.TinyInt

                    Dim dal As PL_ProjectStatus
                    ' Reverses the load mapping from status to combo index. An index outside 0-9
                    ' leaves dal at the enum's zero value.
                    Select Case .cboStatus.SelectedIndex
                        Case 0
                            dal = PL_ProjectStatus.PL_RFQ
                        Case 1
                            dal = PL_ProjectStatus.PL_OPEN_QUOTE
                        Case 2
                            dal = PL_ProjectStatus.PL_CLOSE_QUOTE
                        Case 3
                            dal = PL_ProjectStatus.PL_OPEN_PO
                        Case 4
                            dal = PL_ProjectStatus.PL_CLOSE_PO
                        Case 5
                            dal = PL_ProjectStatus.PL_ADJUST
                        Case 6
                            dal = PL_ProjectStatus.PL_CUSTOM_ONE
                        Case 7
                            dal = PL_ProjectStatus.PL_CUSTOM_TWO
                        Case 8
                            dal = PL_ProjectStatus.PL_CUSTOM_THREE
                        Case 9
                            dal = PL_ProjectStatus.PL_CUSTOM_FOUR
                    End Select

                    cmd.Parameters.AddWithValue("@SQintStatus", dal).SqlDbType = SqlDbType.TinyInt

                    ' The submitted date is always written. Each later nullable date writes DBNull
                    ' when its checkbox is ticked.
                    cmd.Parameters.AddWithValue("@SQdteSubmitted", .dtpPSSubmitted.Value)
                    If Not .chkPSAccept.Checked Then : cmd.Parameters.AddWithValue("@SQdteAccepted", .dtpPSAccepted.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteAccepted", DBNull.Value)
                    End If
                    If Not .chkPSBegun.Checked Then : cmd.Parameters.AddWithValue("@SQdteBegins", .dtpPSBegins.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteBegins", DBNull.Value)
                    End If
                    If Not .chkPSEstimated.Checked Then : cmd.Parameters.AddWithValue("@SQdteEstComplete", .dtpPSEstCompleted.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteEstComplete", DBNull.Value)
                    End If
                    If Not .chkPSCompleted.Checked Then : cmd.Parameters.AddWithValue("@SQdteActComplete", .dtpPSActCompleted.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteActComplete", DBNull.Value)
                    End If

                    cmd.Parameters.AddWithValue("@SQdecDeposit", .nudDeposit.Value)
                    If Not .chkDepRec.Checked Then : cmd.Parameters.AddWithValue("@SQdteDepRec", .dtpDepositRec.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteDepRec", DBNull.Value)
                    End If

                    ' Both holdback options and both values are written as they stand, whichever
                    ' option is selected.
                    cmd.Parameters.AddWithValue("@SQbitRetainAmt", .optRetainAmt.Checked)
                    cmd.Parameters.AddWithValue("@SQdecRetainAmt", .nudRetainAmt.Value)
                    cmd.Parameters.AddWithValue("@SQbitRetainPct", .optRetainPct.Checked)
                    cmd.Parameters.AddWithValue("@SQdecRetainPct", .nudRetainPct.Value)
                    If Not .chkRetainEstRec.Checked Then : cmd.Parameters.AddWithValue("@SQdteRetainEstRcpt", .dtpRetainEstRec.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteRetainEstRcpt", DBNull.Value)
                    End If
                    If Not .chkRetainActRec.Checked Then : cmd.Parameters.AddWithValue("@SQdteRetainActRcpt", .dtpRetainActRec.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteRetainActRcpt", DBNull.Value)
                    End If

                    cmd.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                    cmd.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                    cmd.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                    cmd.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                    cmd.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                    cmd.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
                    cmd.Parameters.AddWithValue("@SQstrField7", .txtField7.Text)
                    cmd.Parameters.AddWithValue("@SQstrField8", .txtField8.Text)
                    cmd.Parameters.AddWithValue("@SQstrField9", .txtField9.Text)
                    cmd.Parameters.AddWithValue("@SQstrField10", .txtField10.Text)
                    If Not .chkField11.Checked Then : cmd.Parameters.AddWithValue("@SQdteField11", .dtpField11.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteField11", DBNull.Value)
                    End If
                    If Not .chkField12.Checked Then : cmd.Parameters.AddWithValue("@SQdteField12", .dtpField12.Value)
                    Else : cmd.Parameters.AddWithValue("@SQdteField12", DBNull.Value)
                    End If

                    cmd.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)
                    ' The old number locates the row. If the user changed the number, the row is
                    ' re-keyed to the new one.
                    cmd.Parameters.AddWithValue("@SQOldProjNumber", strID)

                    cmd.ExecuteNonQuery()

                    'tblProjectsPayment
                    'tblProjectsPayment
                    Dim cmdDelPay As New SqlCommand("DELETE FROM tblProjectsPay WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelPay.Parameters.AddWithValue("@SQProjID", frm.txtNumber.Text)
                    cmdDelPay.ExecuteNonQuery()

                    For Each itm As ListViewItem In frm.lvwPaySchedule.Items

                        Dim cmddPay As New SqlCommand("INSERT INTO tblProjectsPay " & _
                                                      "(strProjNumber,strDueOn,decAmount,decPercent,dteEstimated,dteActual,txtCompletion) " & _
                                                      "VALUES (@SQstrProjNumber,@SQstrDueOn,@SQdecAmount,@SQdecPercent,@SQdteEstimated,@SQdteActual,@SQtxtCompletion)", cn, sqltran)
                        cmddPay.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                        cmddPay.Parameters.AddWithValue("@SQstrDueOn", itm.Text)
                        ' Parses the displayed text back into numbers, e.g. "1,250.00" gives 1250.
                        cmddPay.Parameters.AddWithValue("@SQdecAmount", CDec(itm.SubItems(1).Text))
                        cmddPay.Parameters.AddWithValue("@SQdecPercent", CDec(itm.SubItems(2).Text))

                        ' " --- " and blank cells fail IsDate and are stored as NULL.
                        If IsDate(itm.SubItems(3).Text) Then
                            cmddPay.Parameters.AddWithValue("@SQdteEstimated", CDate(itm.SubItems(3).Text))
                        Else
                            cmddPay.Parameters.AddWithValue("@SQdteEstimated", DBNull.Value)
                        End If

                        If IsDate(itm.SubItems(4).Text) Then
                            cmddPay.Parameters.AddWithValue("@SQdteActual", CDate(itm.SubItems(4).Text))
                        Else
                            cmddPay.Parameters.AddWithValue("@SQdteActual", DBNull.Value)
                        End If

                        cmddPay.Parameters.AddWithValue("@SQtxtCompletion", itm.SubItems(5).Text)

                        cmddPay.ExecuteNonQuery()

                    Next

                    'tblProjectStage
                    'tblProjectStage

                    For i = .flxParentStages.Rows.Count - 1 To 1 Step -1

                        ' The loop runs from the last row down so that removing a blank row does
                        ' not shift the rows still to be checked. Rows 3 and 2 blank out of 1-3
                        ' are both removed cleanly.
                        If Len(CStr(.flxParentStages(i, 1))) <= 0 Then .flxParentStages.Rows.Remove(i)

                    Next

                    Dim cmdDelStageParent As New SqlCommand("DELETE FROM tblProjectsParentStages WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelStageParent.Parameters.AddWithValue("@SQProjID", .txtNumber.Text)
                    cmdDelStageParent.ExecuteNonQuery()

                    For i = 1 To .flxParentStages.Rows.Count - 1

                        ' Rows whose cell is Nothing are skipped. Blank strings were already
                        ' removed above.
                        If Not IsNothing(frm.flxParentStages(i, 1)) Then

                            Dim cmdStageParent As New SqlCommand("INSERT INTO tblProjectsParentStages (strProjNumber, strParentStage ) VALUES (@SQstrProjNumber,@SQstrParentStage)", cn, sqltran)
                            cmdStageParent.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                            cmdStageParent.Parameters.AddWithValue("@SQstrParentStage", CStr(frm.flxParentStages(i, 1)))
                            cmdStageParent.ExecuteNonQuery()

                        End If

                    Next


                    For i = .flxStages.Rows.Count - 1 To 1 Step -1

                        ' Stage rows with an empty name are removed first, so every remaining row
                        ' is inserted.
                        If Len(CStr(.flxStages(i, 1))) <= 0 Then .flxStages.Rows.Remove(i)

                    Next

                    Dim cmdDelStage As New SqlCommand("DELETE FROM tblProjectsStages WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelStage.Parameters.AddWithValue("@SQProjID", .txtNumber.Text)
                    cmdDelStage.ExecuteNonQuery()

                    For i = 1 To .flxStages.Rows.Count - 1

                        Dim cmdStage As New SqlCommand("INSERT INTO tblProjectsStages " & _
                                                       "(strProjNumber,strStage, strParentStage ,dteDueDate,dteExpectedCloseDate,dteActualCloseDate,intPercentComplete) " & _
                                                       "VALUES (@SQstrProjNumber,@SQstrStage, @SQstrParentStage, @SQdteDueDate,@SQdteExpectedCloseDate,@SQdteActualCloseDate,@SQintPercentComplete)", cn, sqltran)
                        cmdStage.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                        cmdStage.Parameters.AddWithValue("@SQstrStage", CStr(.flxStages(i, 1)))
                        ' An empty parent stage is stored as NULL.
                        If Not IsNothing(frm.flxStages(i, 2)) Then
                            cmdStage.Parameters.AddWithValue("@SQstrParentStage", CStr(.flxStages(i, 2)))
                        Else
                            cmdStage.Parameters.AddWithValue("@SQstrParentStage", DBNull.Value)
                        End If

                        ' .Date drops any time part, so only the calendar day is stored for each
                        ' stage date.
                        cmdStage.Parameters.AddWithValue("@SQdteDueDate", CDate(.flxStages(i, 3)).Date)
                        cmdStage.Parameters.AddWithValue("@SQdteExpectedCloseDate", CDate(.flxStages(i, 4)).Date)
                        ' An empty actual-close cell is stored as NULL. Otherwise only its date
                        ' part is kept.
                        cmdStage.Parameters.AddWithValue("@SQdteActualCloseDate", IIf(Not IsNothing(.flxStages(i, 5)), CDate(.flxStages(i, 5)).Date, DBNull.Value))
                        cmdStage.Parameters.AddWithValue("@SQintPercentComplete", CInt(.flxStages(i, 6)))

                        cmdStage.ExecuteNonQuery()

                    Next

                    'tblProjectsBudgets
                    'tblProjectsBudgets

                    'Remove all that have the partnumber empty
                    For i As Integer = .flxBudget.Rows.Count - 1 To 1 Step -1

                        ' Budget lines without a part number are removed, working backwards for
                        ' the same index reason as the stage grids.
                        If Len(CStr(.flxBudget(i, 2))) <= 0 Then .flxBudget.Rows.Remove(i)

                    Next

                    Dim cmdDelBudget As New SqlCommand("DELETE FROM tblProjectsBudgets WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelBudget.Parameters.AddWithValue("@SQProjID", .txtNumber.Text)
                    cmdDelBudget.ExecuteNonQuery()


                    For i As Integer = 1 To .flxBudget.Rows.Count - 1

                        Dim cmdBudget As New SqlCommand("INSERT INTO tblProjectsBudgets " & _
                                                        "(strProjNumber,strPartNumber,decQty,decCost,decRevenue,strStage) " & _
                                                        "VALUES (@SQstrProjNumber,@SQstrPartNumber,@SQdecQty,@SQdecCost,@SQdecRevenue,@SQstrStage)", cn, sqltran)

                        cmdBudget.Parameters.AddWithValue("@SQstrProjNumber", .txtNumber.Text)
                        cmdBudget.Parameters.AddWithValue("@SQstrPartNumber", CStr(.flxBudget(i, 2)))
                        cmdBudget.Parameters.AddWithValue("@SQdecQty", CDec(.flxBudget.Item(i, 4)))
                        cmdBudget.Parameters.AddWithValue("@SQdecCost", CDec(.flxBudget.Item(i, 5)))
                        cmdBudget.Parameters.AddWithValue("@SQdecRevenue", CDec(.flxBudget.Item(i, 6)))
                        ' The stage comes from column 1, whose drop-down was built from the stage
                        ' names at load.
                        cmdBudget.Parameters.AddWithValue("@SQstrStage", CStr(.flxBudget.Item(i, 1)))
                        cmdBudget.ExecuteNonQuery()

                    Next


                    'tblProjectsStageBudgeting
                    'tblProjectsStageBudgeting
                    'Remove all that have the Stages empty
                    For i As Integer = .flxStageBudgeting.Rows.Count - 1 To 1 Step -1

                        ' Stage-budget rows with no stage name are removed before the table is
                        ' rewritten.
                        If Len(CStr(.flxStageBudgeting(i, 1))) <= 0 Then .flxStageBudgeting.Rows.Remove(i)

                    Next

                    Dim cmdDelBudgeting As New SqlCommand("DELETE FROM tblProjectsStageBudgeting WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelBudgeting.Parameters.AddWithValue("@SQProjID", .txtNumber.Text)
                    cmdDelBudgeting.ExecuteNonQuery()


                    ' Writes one row per stage per month, up to the months-to-complete value. For
                    ' 3 months, each stage inserts months 1-3 from grid columns 2-4, matching the
                    ' column layout used at load.
                    For i As Integer = 1 To .flxStageBudgeting.Rows.Count - 1
                        'nudMonthsToComplete
                        For j As Integer = 1 To Convert.ToInt32(.nudMonthsToComplete.Value)

                            ' Rows whose stage cell is Nothing are skipped.
                            If Not IsNothing(.flxStageBudgeting(i, 1)) Then
                                Dim cmdStageBudgeting As New SqlCommand("INSERT INTO " & _
                                                                        "tblProjectsStageBudgeting " & _
                                                                        "(strProjNumber,strStage,intMonth,intPercentage) " & _
                                                                        "VALUES " & _
                                                                        "(@SQstrProjNumber,@SQstrStage,@SQintMonth,@SQintPercentage)", cn, sqltran)
                                cmdStageBudgeting.Parameters.AddWithValue("@SQstrProjNumber", .txtNumber.Text)
                                cmdStageBudgeting.Parameters.AddWithValue("@SQstrStage", CStr(.flxStageBudgeting(i, 1)))
                                cmdStageBudgeting.Parameters.AddWithValue("@SQintMonth", j)
                                ' Month j is read from column j+1, the inverse of the load, which
                                ' put month n in column n+1.
                                cmdStageBudgeting.Parameters.AddWithValue("@SQintPercentage", CDec(.flxStageBudgeting(i, j + 1)))
                                cmdStageBudgeting.ExecuteNonQuery()
                            End If

                        Next j

                    Next


                    'tblProjectsContact
                    'tblProjectsContact
                    Dim cmdDelContact As New SqlCommand("DELETE FROM tblProjectsContact WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelContact.Parameters.AddWithValue("@SQProjID", frm.txtNumber.Text)
                    cmdDelContact.ExecuteNonQuery()

                    ' SubItems 1-7 go to contact, street 1, street 2, city, province, postal code
                    ' and phone, in the order the load added them.
                    For Each itm As ListViewItem In frm.lvwContacts.Items

                        Dim cmdAddContacts As New SqlCommand("INSERT INTO tblProjectsContact " & _
                                                             "(strProjNumber,strName,strContact,strStreet1,strStreet2," & _
                                                             "strCity,strProvince,strPostal,strPhone) " & _
                                                             "VALUES (@SQstrProjNumber,@SQstrName,@SQstrContact,@SQstrStreet1,@SQstrStreet2," & _
                                                             "@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrPhone)", cn, sqltran)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrName", itm.Text)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrContact", itm.SubItems(1).Text)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrStreet1", itm.SubItems(2).Text)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrStreet2", itm.SubItems(3).Text)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrCity", itm.SubItems(4).Text)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrProvince", itm.SubItems(5).Text)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrPostal", itm.SubItems(6).Text)
                        cmdAddContacts.Parameters.AddWithValue("@SQstrPhone", itm.SubItems(7).Text)
                        cmdAddContacts.ExecuteNonQuery()

                    Next


                    'tblProjectsProblems
                    'tblProjectsProblems
                    Dim cmdDelProblem As New SqlCommand("DELETE FROM tblProjectsProblems WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelProblem.Parameters.AddWithValue("@SQProjID", frm.txtNumber.Text)
                    cmdDelProblem.ExecuteNonQuery()

                    For Each itm As ListViewItem In frm.lvwProblem.Items

                        Dim cmdAddProblems As New SqlCommand("INSERT INTO tblProjectsProblems " & _
                                                             "(strProjNumber,strProblem,strReportedBy,dteReportedOn," & _
                                                             "dteResolved,strProblemDesc,strResolution) " & _
                                                             "VALUES (@SQstrProjNumber,@SQstrProblem,@SQstrReportedBy,@SQdteReportedOn," & _
                                                             "@SQdteResolved,@SQstrProblemDesc,@SQstrResolution)", cn, sqltran)

                        cmdAddProblems.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                        cmdAddProblems.Parameters.AddWithValue("@SQstrProblem", itm.Text)
                        cmdAddProblems.Parameters.AddWithValue("@SQstrReportedBy", itm.SubItems(1).Text)
                        ' The reported date must parse. A non-date makes CDate throw, and the
                        ' whole save is rolled back.
                        cmdAddProblems.Parameters.AddWithValue("@SQdteReportedOn", CDate(itm.SubItems(2).Text))

                        ' Resolved dates shown as " --- " fail IsDate and are stored as NULL.
                        If IsDate(itm.SubItems(3).Text) Then
                            cmdAddProblems.Parameters.AddWithValue("@SQdteResolved", CDate(itm.SubItems(3).Text))
                        Else
                            cmdAddProblems.Parameters.AddWithValue("@SQdteResolved", DBNull.Value)
                        End If

                        cmdAddProblems.Parameters.AddWithValue("@SQstrProblemDesc", itm.SubItems(4).Text)
                        cmdAddProblems.Parameters.AddWithValue("@SQstrResolution", itm.SubItems(5).Text)

                        cmdAddProblems.ExecuteNonQuery()

                    Next


                    'tblProjectsLog
                    'tblProjectsLog
                    Dim cmdDelLogs As New SqlCommand("DELETE FROM tblProjectsLog WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelLogs.Parameters.AddWithValue("@SQProjID", frm.txtNumber.Text)
                    cmdDelLogs.ExecuteNonQuery()

                    For Each itm As ListViewItem In frm.lvwLog.Items

                        Dim cmdAddLog As New SqlCommand("INSERT INTO tblProjectsLog " & _
                                                             "(strProjNumber,strEntryTitle,strEnteredBy,dteEntryDate,strDesc) " & _
                                                             "VALUES (@SQstrProjNumber,@SQstrEntryTitle,@SQstrEnteredBy,@SQdteEntryDate,@SQstrDesc)", cn, sqltran)

                        cmdAddLog.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                        cmdAddLog.Parameters.AddWithValue("@SQstrEntryTitle", itm.Text)
                        cmdAddLog.Parameters.AddWithValue("@SQstrEnteredBy", itm.SubItems(1).Text)
                        ' The entry date is parsed from its short-date text and must be a valid
                        ' date.
                        cmdAddLog.Parameters.AddWithValue("@SQdteEntryDate", CDate(itm.SubItems(2).Text))
                        cmdAddLog.Parameters.AddWithValue("@SQstrDesc", itm.SubItems(3).Text)

                        cmdAddLog.ExecuteNonQuery()

                    Next

                    'tblProjectFile
                    Dim cmdDelFile As New SqlCommand("DELETE FROM tblProjectF WHERE strProjNumber = @SQstrProjNumber", cn, sqltran)
                    cmdDelFile.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                    cmdDelFile.ExecuteNonQuery()

                    ' The in-memory file list is converted to a DataTable and streamed to
                    ' tblProjectF in one bulk copy inside the same transaction.
                    Dim dtFile As DataTable = ConvertToDataTable(frm.oFileList)
                    Using bulkCopy As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default & SqlBulkCopyOptions.FireTriggers, sqltran)
                        bulkCopy.DestinationTableName = "tblProjectF"
                        ' The clFile property strVendName is mapped to the strProjNumber column.
                        ' This matches the load, which read column 0 into strVendName.
                        bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strVendName", "strProjNumber"))
                        bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                        bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                        bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strType", "strType"))
                        bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("intSize", "intSize"))
                        bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                        bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                        bulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("imgFile", "imgFile"))

                        ' BulkCopyTimeout is in seconds, so large attachments get up to 15
                        ' minutes.
                        bulkCopy.BulkCopyTimeout = 900
                        bulkCopy.WriteToServer(dtFile)
                    End Using

                    'tblResources
                    'tblResources
                    Dim cmdDelResources As New SqlCommand("DELETE FROM tblProjectsResources WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelResources.Parameters.AddWithValue("@SQProjID", frm.txtNumber.Text)
                    cmdDelResources.ExecuteNonQuery()

                    For Each r As Row In .flxResources.Rows

                        ' Row 0 is the header row, which For Each also visits, so it is excluded
                        ' here. Rows without an asset code are skipped.
                        If r.Index > 0 And Not IsNothing(r(1)) Then

                            Dim cmdAdd As New SqlCommand("INSERT INTO tblProjectsResources " & _
                                                         "(strProjNumber,strAssetCode,strReference,dteAssignedDate,dteLeftDate) " & _
                                                         "VALUES (@SQstrProjNumber,@SQstrPartNumber,@SQstrReference,@SQdteAssignedDate,@SQdteLeftDate)", cn, sqltran)
                            cmdAdd.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                            cmdAdd.Parameters.AddWithValue("@SQstrPartNumber", r(1))
                            cmdAdd.Parameters.AddWithValue("@SQstrReference", r(3))
                            cmdAdd.Parameters.AddWithValue("@SQdteAssignedDate", CDate(r(4)).Date)
                            ' If() short-circuits, so a Nothing or DBNull left date is stored as
                            ' NULL, and CDate only runs on a real value.
                            cmdAdd.Parameters.AddWithValue("@SQdteLeftDate", If(IsNothing(r(5)) OrElse IsDBNull(r(5)), DBNull.Value, CObj(CDate(r(5)).Date)))
                            cmdAdd.ExecuteNonQuery()

                        End If


                    Next

                    'tblInsurance
                    'tblInsurance

                    Dim cmdDelInsurance As New SqlCommand("DELETE FROM tblProjectsInsurance WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelInsurance.Parameters.AddWithValue("@SQProjID", frm.txtNumber.Text)
                    cmdDelInsurance.ExecuteNonQuery()

                    For Each r As Row In .flxFInsurance.Rows

                        ' An insurance row is saved only when value, policy number, description
                        ' and expiry date are all present. The note is optional and is stored as
                        ' "" when missing.
                        If r.Index > 0 And Not IsNothing(r(1)) And Not IsNothing(r(3)) And Not IsNothing(r(2)) And Not IsNothing(r(4)) Then

                            Dim cmdAdd As New SqlCommand("INSERT INTO tblProjectsInsurance " &
                                                         "(strProjNumber, decInsuredValue, strPolicyNumber, strDescription, dteExpiryDate, strNote) " &
                                                         "VALUES  (@SQstrProjNumber, @SQdecInsuredValue, @SQstrPolicyNumber, @SQstrDescription, @SQdteExpiryDate, @SQstrNote)", cn, sqltran)

                            cmdAdd.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                            cmdAdd.Parameters.AddWithValue("@SQdecInsuredValue", CDec(r(1)))
                            cmdAdd.Parameters.AddWithValue("@SQstrPolicyNumber", CStr(r(2)))
                            cmdAdd.Parameters.AddWithValue("@SQstrDescription", CStr(r(3)))
                            cmdAdd.Parameters.AddWithValue("@SQdteExpiryDate", CDate(r(4)).Date)
                            If Not IsNothing(r(5)) Then
                                cmdAdd.Parameters.AddWithValue("@SQstrNote", CStr(r(5)))
                            Else
                                cmdAdd.Parameters.AddWithValue("@SQstrNote", "")
                            End If


                            cmdAdd.ExecuteNonQuery()

                        End If

                    Next

                    'tblGuarantees
                    'tblGuarantees

                    Dim cmdDelGuarantees As New SqlCommand("DELETE FROM tblProjectsGuarantees WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelGuarantees.Parameters.AddWithValue("@SQProjID", frm.txtNumber.Text)
                    cmdDelGuarantees.ExecuteNonQuery()

                    For Each r As Row In .flxFGuarantees.Rows

                        ' A guarantee row is saved only when name, contact number, email, value
                        ' and expiry date are all present. The note falls back to "".
                        If r.Index > 0 And Not IsNothing(r(1)) And Not IsNothing(r(5)) And Not IsNothing(r(2)) And Not IsNothing(r(3)) And Not IsNothing(r(4)) Then

                            Dim cmdAdd As New SqlCommand("INSERT INTO tblProjectsGuarantees (strProjNumber, strGuarantorName, strContactNumber, strEmail, " & _
                                                         "decValue, dteExpiryDate, strNote) " & _
                                                         "VALUES (@SQstrProjNumber, @SQstrGuarantorName, @SQstrContactNumber, @SQstrEmail, " & _
                                                         "@SQdecValue, @SQdteExpiryDate, @SQstrNote)", cn, sqltran)

                            cmdAdd.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                            cmdAdd.Parameters.AddWithValue("@SQstrGuarantorName", CStr(r(1)))
                            cmdAdd.Parameters.AddWithValue("@SQstrContactNumber", CStr(r(2)))
                            cmdAdd.Parameters.AddWithValue("@SQstrEmail", CStr(r(3)))
                            cmdAdd.Parameters.AddWithValue("@SQdecValue", CDec(r(4)))
                            cmdAdd.Parameters.AddWithValue("@SQdteExpiryDate", CDate(r(5)).Date)
                            If Not IsNothing(r(6)) Then
                                cmdAdd.Parameters.AddWithValue("@SQstrNote", CStr(r(6)))
                            Else
                                cmdAdd.Parameters.AddWithValue("@SQstrNote", "")
                            End If
                            cmdAdd.ExecuteNonQuery()

                        End If

                    Next

                    Dim cmdDelOther As New SqlCommand("DELETE FROM tblProjectsOther WHERE strProjNumber = @SQProjID", cn, sqltran)
                    cmdDelOther.Parameters.AddWithValue("@SQProjID", frm.txtNumber.Text)
                    cmdDelOther.ExecuteNonQuery()

                    ' Reads dtFO by column name. LoadFO and the dialog are expected to keep those
                    ' names in the table.
                    For Each dr As DataRow In frm.dtFO.Rows
                        Dim cmdOther As New SqlCommand("INSERT INTO tblProjectsOther (strProjNumber, strType, lngRow, strFieldName, strFieldType, strFieldValue) " & _
                                                       "VALUES (@SQstrProjNumber, @SQstrType, @SQlngRow, @SQstrFieldName, @SQstrFieldType, @SQstrFieldValue)", cn, sqltran)
                        cmdOther.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                        cmdOther.Parameters.AddWithValue("@SQstrType", CStr(dr("OtherType")))
                        cmdOther.Parameters.AddWithValue("@SQlngRow", CStr(dr("Row")))
                        cmdOther.Parameters.AddWithValue("@SQstrFieldName", CStr(dr("FieldName")))
                        cmdOther.Parameters.AddWithValue("@SQstrFieldType", CStr(dr("FieldType")))
                        cmdOther.Parameters.AddWithValue("@SQstrFieldValue", CStr(dr("Value")))
                        cmdOther.ExecuteNonQuery()
                    Next

                    'checklist 
                    Dim cmdClCheckList As New SqlCommand("DELETE FROM tblProjectsCheckList WHERE strProjNumber = @SQstrProjNumber", cn, sqltran)
                    cmdClCheckList.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                    cmdClCheckList.ExecuteNonQuery()

                    ' The INSERT has no column list, so its three values must match
                    ' tblProjectsCheckList's column order: project number, field, value. One
                    ' command is reused, and its parameters are cleared on every pass.
                    Dim cmdCheckList As New SqlCommand("INSERT INTO tblProjectsCheckList VALUES (@SQstrProjNumber, @SQstrField, @SQstrValue)", cn, sqltran)
                    Dim cntCheck As Integer = 0
                    For z As Integer = 1 To frm.flxChecklist.Rows.Count - 1
                        cntCheck += 1
                        cmdCheckList.Parameters.Clear()
                        cmdCheckList.Parameters.AddWithValue("@SQstrProjNumber", frm.txtNumber.Text)
                        cmdCheckList.Parameters.AddWithValue("@SQstrField", frm.flxChecklist(z, 3))
                        cmdCheckList.Parameters.AddWithValue("@SQstrValue", frm.flxChecklist(z, 2))
                        ' A mandatory field (column 4) with a blank value (column 2) throws before
                        ' its insert. The Catch rolls back everything saved so far, and the dialog
                        ' is shown again.
                        If CBool(frm.flxChecklist(z, 4)) AndAlso CStr(frm.flxChecklist(z, 2)).Trim = "" Then
                            Throw New InvalidUserOperationException("Check List - " & frm.flxChecklist(z, 1) & " is a mandatory field!")
                        End If
                        cmdCheckList.ExecuteNonQuery()
                    Next

                    ' Committed only after every table has been written. Other open forms are
                    ' refreshed after the commit, never before.
                    sqltran.Commit()
                    mSystemVariables.MainForm.RefreshAllForms()
                End With

                ' In VPN mode this form is refreshed as well.
                If mSysVariables.PL_VPNModeOn Then RefreshForm()

                ' Re-runs the search for the project's customer so the list shows the saved data.
                DoSearch(frm.txtCustNumber.Text, True)

                ' Leaves the loop only after a successful commit.
                Exit Do

            Catch ex As Exception
                Try
                    ' Rollback is wrapped because it can itself throw, for example when the
                    ' connection has already failed. The original error is still reported below.
                    If sqltran IsNot Nothing Then sqltran.Rollback()
                Catch
                End Try
                ' The error is shown and the loop shows the dialog again, with the user's edits
                ' still in place, for another attempt.
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' The connection is closed after every attempt, successful or not. The next
                    ' pass reopens it.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        Loop

        ' Reached only after a successful save, so the dialog is disposed here.
        frm.blnIsloading = False
        frm.Dispose()

    End Sub

End Class
End Namespace
