' Handles the New button on the projects list by building a frmProject dialog, filling its
' salesperson list, default dates and line-field grids from the database, and then showing it
' modally. On OK, one transaction on the shared connection cn writes the project row first and
' then every child collection the dialog holds: payments, stages, budgets, contacts, problems,
' log, attachments, resources, insurance, guarantees, other fields and checklist. Every child row
' is keyed by the project number text. Any failure rolls the transaction back, reports the error
' and reopens the same dialog with the user's entries still in it, while Cancel leaves without
' saving. After a commit, open forms are refreshed and the new project is searched for.
Imports System.Drawing.Printing
Imports System.IO
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProjects
    Inherits System.Windows.Forms.Form

#Region " New "

    ''' <summary>
    ''' Runs the whole create-project flow inside one Using block, so the dialog is disposed on
    ''' every exit path, including the early Return after a load error and the Return on Cancel.
    ''' </summary>
    Friend Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        ' Fired off when the 'New' button is clicked

99:     Using oForm As New frmProject

        With oForm

            ' Set 'blnIsLoading' flag to true
            .blnIsloading = True

            ' Setup uses the shared connection cn, which is opened only if it is not already open.
            ' The Finally below closes it, so the dialog is shown with the connection closed.
            ' blnIsloading stays True for the whole fill and is cleared only after setup succeeds.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' load all the sales persons not set as inactive
                .cboSalesPerson.Items.Clear()
                ' Index 0 is a placeholder. The save code treats SelectedIndex below 1 as no
                ' salesperson and stores NULL, so this entry must stay first.
                .cboSalesPerson.Items.Add("-- None --")
                ' Only active salespersons who are not workshop technicians are offered, sorted by
                ' name. The first column is read with CStr, so a NULL name would throw and drop
                ' into the Catch.
                Dim cmdSalesPerson As New SqlClient.SqlCommand("SELECT strSalesName FROM tblSalesPersons " & _
                                                               "WHERE bitInactive = 0  " & _
                                                               "AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
                ' The reader is disposed by the Using, which frees cn for the next command; a
                ' connection without multiple active result sets allows only one open reader at a
                ' time.
                Using rdrSalesPerson As SqlClient.SqlDataReader = cmdSalesPerson.ExecuteReader()
                    While rdrSalesPerson.Read
                        .cboSalesPerson.Items.Add(CStr(rdrSalesPerson(0)))
                    End While
                    rdrSalesPerson.Close()
                End Using
                ' Selects the placeholder, so a new project starts with no salesperson.
                .cboSalesPerson.SelectedIndex = 0

                ' Set various defaults needed for new/existing projects
                .cboStatus.SelectedIndex = 0
                ' Progress is the default project type on the save path below.
                .optTypeProgress.Checked = True
                ' Every date picker starts at the session date rather than the machine clock. The
                ' paired check boxes below are all set, and on save a checked box writes NULL
                ' instead of the picker value. A new project therefore starts with no dates except
                ' Submitted, which is always written.
                .dtpDepositRec.Value = dteSessionDate
                .dtpPSAccepted.Value = dteSessionDate
                .dtpPSActCompleted.Value = dteSessionDate
                .dtpPSBegins.Value = dteSessionDate
                .dtpPSEstCompleted.Value = dteSessionDate
                .dtpPSSubmitted.Value = dteSessionDate
                .dtpRetainActRec.Value = dteSessionDate
                .dtpRetainEstRec.Value = dteSessionDate
                .dtpField11.Value = dteSessionDate
                .dtpField12.Value = dteSessionDate
                ' Retainage defaults to percentage mode. The amount and percent options are later
                ' saved as two separate bits.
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

                ' Returns rows in a fixed column layout, with strProjNumber forced to NULL and
                ' strValue to an empty string. The code below reads by position: 0 project number,
                ' 1 module, 2 field, 3 caption, 4 value, 5 mandatory flag, 6 type.
                Dim cmdLineField As New SqlClient.SqlCommand("SELECT NULL AS strProjNumber, intModule, strField, " & _
                                                             "strCaption, '' AS strValue, bitMandatory, intType " & _
                                                             "FROM tblOptLineFields " & _
                                                             "WHERE intModule = @intModule " & _
                                                             "ORDER BY  strField,strProjNumber desc", cn)
                ' Limits the fields to those defined for the Projects module.
                cmdLineField.Parameters.AddWithValue("@intModule", PL_DocLineOptModule.Projects)

                Dim dtTemp As New DataTable

                ' cn is already open here, and Fill leaves a connection in the state it found it,
                ' so cn stays open for the per-field queries.
                Dim sdaTemp As New SqlClient.SqlDataAdapter(cmdLineField)
                sdaTemp.Fill(dtTemp)
                sdaTemp.Dispose()

                Dim dict As Generic.List(Of String)
                Dim row As Row

                ' One extra query per field loads its allowed values, so N fields cost N+1 queries
                ' against cn before the dialog appears.
                For Each drw As DataRow In dtTemp.Rows
                    ' SELECT * means the value is read by position: the fourth column (index 3) of
                    ' tblOptLineFieldLists must hold the value text.
                    Dim cmdListValue As New SqlClient.SqlCommand("SELECT * FROM tblOptLineFieldLists " & _
                                                                  "WHERE intModule = @SQintModule " & _
                                                                  "AND strField = @SQstrField " & _
                                                                  "ORDER BY strValue", cn)

                    cmdListValue.Parameters.AddWithValue("@SQintModule", CInt(drw.Item(1)))
                    cmdListValue.Parameters.AddWithValue("@SQstrField", CType(drw.Item(2), String))

                    ' A new list is made for each field. The same instance is attached as UserData
                    ' to the setup row and, when one is added, to the checklist row, so both rows
                    ' share one list of choices.
                    dict = New Generic.List(Of String)

                    ' This reader must be closed before the next field's command runs on cn; the
                    ' Using does that at the end of each pass.
                    Using rdrListValues As SqlClient.SqlDataReader = cmdListValue.ExecuteReader()
                        While rdrListValues.Read
                            dict.Add(CStr(rdrListValues.Item(3)))
                        End While
                        rdrListValues.Close()
                    End Using

                    ' Setup grid layout: column 1 caption, 2 whether the field has a project
                    ' value, 3 field name, 4 mandatory flag, 5 type. Row 0 is the header.
                    row = .flxCheckListSetup.Rows.Add()
                    row.Item(1) = CStr(drw.Item(3))
                    ' A NULL project number leaves the field only in the setup grid, flagged
                    ' False. Otherwise it is flagged True and also gets a checklist row carrying
                    ' the current value.
                    If IsDBNull(drw.Item(0)) Then
                        row.Item(2) = False
                    Else
                        row.Item(2) = True

                        ' Add a new row into the checklist grid
                        Dim rowChecklist As Row = .flxChecklist.Rows.Add
                        ' Checklist grid columns: 1 caption, 2 value, 3 field name, 4 mandatory, 5
                        ' type. The save loop reads columns 1 to 4 by these positions.
                        rowChecklist.Item(1) = CStr(drw.Item(3))
                        rowChecklist.Item(2) = CStr(drw.Item(4))
                        rowChecklist.Item(3) = CStr(drw.Item(2))
                        rowChecklist.Item(4) = CBool(drw.Item(5))
                        rowChecklist.Item(5) = CInt(drw.Item(6))
                        rowChecklist.UserData() = dict
                    End If
                    row.Item(3) = CStr(drw.Item(2))
                    row.Item(4) = CBool(drw.Item(5))
                    row.Item(5) = CInt(drw.Item(6))
                    row.UserData() = dict
                Next

                ' sort checklist
                .flxChecklist.Sort(SortFlags.Ascending, 5)

                ' Leaves the Try after the checklist is sorted by type (column 5). The Finally
                ' still runs and closes the connection.
                Exit Try

            Catch ex As Exception
                ' A load failure is reported with this form as owner. The method then returns
                ' without showing the dialog, and the Using disposes it.
                ErrorDialog.Show(ex, Me, False)
                Return
            Finally
                ' Close is wrapped in its own empty Try, so an error while closing cannot replace
                ' the original exception or the normal return.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
        End With

        ' Declared outside the retry loop and reset to Nothing before each attempt. This lets the
        ' Catch tell whether BeginTransaction was reached before trying to roll back.
        Dim oTransaction As SqlClient.SqlTransaction

        ' The dialog collects attachments into this list. It is bulk-copied to tblProjectF on
        ' save, so it must exist before the dialog is shown.
        oForm.oFileList = New Generic.List(Of clFile)

        ' Set blnIsloading to false
        oForm.blnIsloading = False

        ' Loops until a save commits (Exit While) or the user cancels (Return). A failed save
        ' shows the error and goes round again, reopening the same dialog instance with everything
        ' the user entered.
        While True
100:        If oForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Create a transaction and begin processing
                oTransaction = Nothing
                Try
                    ' Each attempt reopens the connection, because the Finally of the previous
                    ' attempt closed it.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Every command below is bound to this transaction, so the project row and all
                    ' child rows commit together or not at all.
                    oTransaction = cn.BeginTransaction

                    ' insert the project
                    Dim projectCommand As New SqlClient.SqlCommand("INSERT INTO tblProjects VALUES " & _
                                                                   "(@SQstrProjNumber,@SQstrProjName,@SQstrCustName,@SQuidCenterID," & _
                                                                   "@SQintProjType,@SQintStatus,@SQdteSubmitted,@SQdteAccepted," & _
                                                                   "@SQdteBegins,@SQdteEstComplete,@SQdteActComplete,@SQdecDeposit," & _
                                                                   "@SQdteDepRec,@SQbitRetainAmt,@SQdecRetainAmt,@SQbitRetainPct," & _
                                                                   "@SQdecRetainPct,@SQdteRetainEstRcpt,@SQdteRetainActRcpt," & _
                                                                   "@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5," & _
                                                                   "@SQstrField6,@SQstrField7,@SQstrField8,@SQstrField9,@SQstrField10," & _
                                                                   "@SQdteField11,@SQdteField12,@SQstrNotes,NEWID(), @SQstrSalesName)", cn, oTransaction)

                    ' The INSERT has no column list, so the order in the VALUES clause must match
                    ' the physical column order of tblProjects. NEWID() fills the unique
                    ' identifier column and the salesperson comes last. Parameters bind by name,
                    ' so the order of the AddWithValue calls does not matter.
                    With oForm
                        ' Every child insert below reads txtNumber.Text again, so all rows of the
                        ' new project share exactly this text as their key.
                        projectCommand.Parameters.AddWithValue("@SQstrProjNumber", .txtNumber.Text).SqlDbType = SqlDbType.NVarChar
                        projectCommand.Parameters.AddWithValue("@SQstrProjName", .txtName.Text).SqlDbType = SqlDbType.NVarChar
                        projectCommand.Parameters.AddWithValue("@SQstrCustName", .txtCustNumber.Text).SqlDbType = SqlDbType.NVarChar
                        ' A missing center is written as NULL. Otherwise the value is typed
                        ' explicitly as UniqueIdentifier.
                        If .CenterID Is Nothing Then
                            projectCommand.Parameters.AddWithValue("@SQuidCenterID", DBNull.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQuidCenterID", .CenterID).SqlDbType = SqlDbType.UniqueIdentifier
                        End If
                        ' SelectedIndex 0 is the "-- None --" placeholder and -1 means no
                        ' selection; both store NULL. For example, choosing the entry at index 3
                        ' stores that salesperson's name text.
                        projectCommand.Parameters.AddWithValue("@SQstrSalesName", IIf(.cboSalesPerson.SelectedIndex < 1, DBNull.Value, .cboSalesPerson.Text)).SqlDbType = SqlDbType.NVarChar

                        ' Project Type
                        Dim ProjType As PL_ProjectType
                        ' The options are tested in the order Drawing, Progress, Time. If none of
                        ' these is checked, the project is saved as TimeandExpenses.
                        If .optTypeDraw.Checked = True Then
                            ProjType = PL_ProjectType.Drawing
                        ElseIf .optTypeProgress.Checked = True Then
                            ProjType = PL_ProjectType.Progress
                        ElseIf .optTypeTime.Checked = True Then
                            ProjType = PL_ProjectType.Time
                        Else
                            ProjType = PL_ProjectType.TimeandExpenses
                        End If
                        ' The value is sent as TinyInt, so the project type values must fit in 0
                        ' to 255.
                        projectCommand.Parameters.AddWithValue("@SQintProjType", ProjType).SqlDbType = SqlDbType.TinyInt

                        ' Project Status
                        Dim projStat As PL_ProjectStatus
                        ' Maps the combo position to a status, so the item order of cboStatus must
                        ' match this list, from index 0 Active to index 9 Field4. For example,
                        ' index 5 saves OnHold.
                        Select Case .cboStatus.SelectedIndex
                            Case 0
                                projStat = PL_ProjectStatus.Active
                            Case 1
                                projStat = PL_ProjectStatus.Contract
                            Case 2
                                projStat = PL_ProjectStatus.Draft
                            Case 3
                                projStat = PL_ProjectStatus.Done
                            Case 4
                                projStat = PL_ProjectStatus.Submitted
                            Case 5
                                projStat = PL_ProjectStatus.OnHold
                            Case 6
                                projStat = PL_ProjectStatus.Field1
                            Case 7
                                projStat = PL_ProjectStatus.Field2
                            Case 8
                                projStat = PL_ProjectStatus.Field3
                            Case 9
                                projStat = PL_ProjectStatus.Field4
                        End Select
                        projectCommand.Parameters.AddWithValue("@SQintStatus", projStat).SqlDbType = SqlDbType.TinyInt


                        ' Submitted has no paired check box and is always written. For each date
                        ' below, a checked box means no date (NULL) and an unchecked box writes
                        ' the picker value.
                        projectCommand.Parameters.AddWithValue("@SQdteSubmitted", .dtpPSSubmitted.Value)
                        If .chkPSAccept.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteAccepted", .dtpPSAccepted.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteAccepted", DBNull.Value)
                        End If
                        If .chkPSBegun.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteBegins", .dtpPSBegins.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteBegins", DBNull.Value)
                        End If
                        If .chkPSEstimated.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteEstComplete", .dtpPSEstCompleted.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteEstComplete", DBNull.Value)
                        End If
                        If .chkPSCompleted.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteActComplete", .dtpPSActCompleted.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteActComplete", DBNull.Value)
                        End If
                        ' The deposit amount is always written, even when its received date is
                        ' stored as NULL.
                        projectCommand.Parameters.AddWithValue("@SQdecDeposit", .nudDeposit.Value)
                        If .chkDepRec.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteDepRec", .dtpDepositRec.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteDepRec", DBNull.Value)
                        End If
                        ' Both retainage modes are stored as separate bits along with both numeric
                        ' values, so the number for the unused mode is saved too.
                        projectCommand.Parameters.AddWithValue("@SQbitRetainAmt", .optRetainAmt.Checked)
                        projectCommand.Parameters.AddWithValue("@SQdecRetainAmt", .nudRetainAmt.Value)
                        projectCommand.Parameters.AddWithValue("@SQbitRetainPct", .optRetainPct.Checked)
                        projectCommand.Parameters.AddWithValue("@SQdecRetainPct", .nudRetainPct.Value)
                        If .chkRetainEstRec.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteRetainEstRcpt", .dtpRetainEstRec.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteRetainEstRcpt", DBNull.Value)
                        End If
                        If .chkRetainActRec.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteRetainActRcpt", .dtpRetainActRec.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteRetainActRcpt", DBNull.Value)
                        End If
                        ' Free-text fields 1 to 10 are saved as entered, including empty strings.
                        ' Fields 11 and 12 are dates that follow the checked-means-NULL rule.
                        projectCommand.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField7", .txtField7.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField8", .txtField8.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField9", .txtField9.Text)
                        projectCommand.Parameters.AddWithValue("@SQstrField10", .txtField10.Text)
                        If .chkField11.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteField11", .dtpField11.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteField11", DBNull.Value)
                        End If
                        If .chkField12.Checked = False Then
                            projectCommand.Parameters.AddWithValue("@SQdteField12", .dtpField12.Value)
                        Else
                            projectCommand.Parameters.AddWithValue("@SQdteField12", DBNull.Value)
                        End If
                        projectCommand.Parameters.AddWithValue("@SQstrNotes", .txtNotes.Text)
                    End With

                    Dim liPayment As ListViewItem
                    ' The project row goes in first. Every later insert in this transaction adds
                    ' child rows keyed by the same project number.
                    projectCommand.ExecuteNonQuery()

                    ' add all payment schedule records
                    For Each liPayment In oForm.lvwPaySchedule.Items
                        ' Payment list columns: the item text is the due-on description, and
                        ' subitems 1 to 5 are amount, percent, estimated date, actual date and
                        ' completion note.
                        Dim command As New SqlClient.SqlCommand("INSERT INTO tblProjectsPay (strProjNumber" & _
                                                                ",strDueOn" & _
                                                                ",decAmount" & _
                                                                ",decPercent" & _
                                                                ",dteEstimated" & _
                                                                ",dteActual" & _
                                                                ",txtCompletion) VALUES (@SQstrProjNumber,@SQstrDueOn,@SQdecAmount,@SQdecPercent," & _
                                                                "@SQdteEstimated,@SQdteActual,@SQtxtCompletion)", cn, oTransaction)

                        command.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                        command.Parameters.AddWithValue("@SQstrDueOn", liPayment.Text)
                        ' Amount and percent are converted from display text with CDec. Text that
                        ' does not parse as a decimal throws, and the whole save is rolled back.
                        command.Parameters.AddWithValue("@SQdecAmount", CDec(liPayment.SubItems(1).Text))
                        command.Parameters.AddWithValue("@SQdecPercent", CDec(liPayment.SubItems(2).Text))
                        ' Blank or non-date text in either date column becomes NULL rather than an
                        ' error.
                        If IsDate(liPayment.SubItems(3).Text) Then
                            command.Parameters.AddWithValue("@SQdteEstimated", CDate(liPayment.SubItems(3).Text))
                        Else
                            command.Parameters.AddWithValue("@SQdteEstimated", DBNull.Value)
                        End If
                        If IsDate(liPayment.SubItems(4).Text) Then
                            command.Parameters.AddWithValue("@SQdteActual", CDate(liPayment.SubItems(4).Text))
                        Else
                            command.Parameters.AddWithValue("@SQdteActual", DBNull.Value)
                        End If
                        command.Parameters.AddWithValue("@SQtxtCompletion", liPayment.SubItems(5).Text)
                        command.ExecuteNonQuery()
                    Next

                    ' settle data on Parent Stages grid
                    Dim y As Integer
                    ' Walks from the last row up to row 1 (row 0 is the header), so removing a row
                    ' never shifts the rows still to be checked. For example, with rows 1 to 3 and
                    ' row 2 blank, row 3 is kept, row 2 is removed, then row 1 is checked at its
                    ' unchanged index. Len(CStr(Nothing)) is 0, so empty cells are removed as
                    ' well. These removals change the dialog's grid, so they remain if the dialog
                    ' is shown again.
                    For y = oForm.flxParentStages.Rows.Count - 1 To 1 Step -1
                        If Len(CStr(oForm.flxParentStages.Item(y, 1))) <= 0 Then
                            oForm.flxParentStages.Rows.Remove(y)
                            Continue For
                        End If
                    Next
                    ' ----- insert all parent stages (holding table) -----
                    For y = 1 To oForm.flxParentStages.Rows.Count - 1
                        ' After the cleanup above, each remaining row with a stage in column 1
                        ' becomes one tblProjectsParentStages row.
                        If (Not IsNothing(oForm.flxParentStages.Item(y, 1))) Then

                            Dim liParentStage As SqlClient.SqlCommand
                            liParentStage = _
                                New SqlClient.SqlCommand("INSERT INTO tblProjectsParentStages " & _
                                                         "(strProjNumber, " & _
                                                         "strParentStage " & _
                                                         ") " & _
                                                         "VALUES " & _
                                                         "(@SQstrProjNumber,@SQstrParentStage)", cn, oTransaction)
                            liParentStage.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                            liParentStage.Parameters.AddWithValue("@SQstrParentStage", CStr(oForm.flxParentStages.Item(y, 1)))
                            liParentStage.ExecuteNonQuery()
                        End If
                    Next

                    ' settle data on Stages grid
                    For y = oForm.flxStages.Rows.Count - 1 To 1 Step -1
                        ' Applies the same bottom-up cleanup as the parent grid, keyed on the
                        ' stage name in column 1.
                        If Len(CStr(oForm.flxStages.Item(y, 1))) <= 0 Then
                            oForm.flxStages.Rows.Remove(y)
                            Continue For
                        End If
                    Next

                    ' ----- insert all stages -----
                    Dim liStage As SqlClient.SqlCommand
                    ' Stage grid columns: 1 stage, 2 parent stage, 3 due date, 4 expected close, 5
                    ' actual close, 6 percent complete. Each remaining row becomes one
                    ' tblProjectsStages row.
                    For y = 1 To oForm.flxStages.Rows.Count - 1
                        liStage = _
                            New SqlClient.SqlCommand("INSERT INTO tblProjectsStages " & _
                                                     "(strProjNumber," & _
                                                     "strStage, " & _
                                                     "strParentStage ," & _
                                                     "dteDueDate," & _
                                                     "dteExpectedCloseDate," & _
                                                     "dteActualCloseDate," & _
                                                     "intPercentComplete" & _
                                                     ") " & _
                                                     "VALUES " & _
                                                     "(@SQstrProjNumber,@SQstrStage, @SQstrParentStage, " & _
                                                     "@SQdteDueDate,@SQdteExpectedCloseDate,@SQdteActualCloseDate,@SQintPercentComplete)", cn, oTransaction)
                        liStage.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                        liStage.Parameters.AddWithValue("@SQstrStage", CStr(oForm.flxStages.Item(y, 1)))
                        ' A stage without a parent is stored with NULL.
                        If (Not IsNothing(oForm.flxStages.Item(y, 2))) Then
                            liStage.Parameters.AddWithValue("@SQstrParentStage", CStr(oForm.flxStages.Item(y, 2)))
                        Else
                            liStage.Parameters.AddWithValue("@SQstrParentStage", DBNull.Value)
                        End If

                        ' The dates are passed through .Date, so only the calendar day is stored
                        ' and any time part is dropped.
                        liStage.Parameters.AddWithValue("@SQdteDueDate", CDate(oForm.flxStages.Item(y, 3)).Date)
                        liStage.Parameters.AddWithValue("@SQdteExpectedCloseDate", CDate(oForm.flxStages.Item(y, 4)).Date)
                        ' IIf evaluates both branches. CDate(Nothing) gives the default Date
                        ' rather than throwing, so an empty actual-close cell still reaches the
                        ' NULL branch.
                        liStage.Parameters.AddWithValue("@SQdteActualCloseDate", IIf(Not IsNothing(oForm.flxStages.Item(y, 5)), CDate(oForm.flxStages.Item(y, 5)).Date, DBNull.Value))
                        ' CInt rounds a fractional percentage to the nearest whole number, with
                        ' halves going to the even neighbour. For example, 62.5 becomes 62 and
                        ' 63.5 becomes 64.
                        liStage.Parameters.AddWithValue("@SQintPercentComplete", CInt(oForm.flxStages.Item(y, 6)))

                        liStage.ExecuteNonQuery()
                    Next

                    ' settle data on budget grid
                    For y = oForm.flxBudget.Rows.Count - 1 To 1 Step -1
                        ' Budget cleanup keys on column 2, the part number, not column 1, so a row
                        ' with a stage but no part is dropped.
                        If Len(CStr(oForm.flxBudget.Item(y, 2))) <= 0 Then
                            oForm.flxBudget.Rows.Remove(y)
                            Continue For
                        End If
                    Next

                    ' ----- insert all revenue -----
                    Dim liRevenueItem As SqlClient.SqlCommand
                    ' Budget grid columns: 1 stage, 2 part number, 4 quantity, 5 cost, 6 revenue;
                    ' column 3 is not saved. Each remaining row becomes one tblProjectsBudgets
                    ' row.
                    For y = 1 To oForm.flxBudget.Rows.Count - 1
                        liRevenueItem = _
                            New SqlClient.SqlCommand("INSERT INTO tblProjectsBudgets " & _
                                                     "(strProjNumber" & _
                                                     ",strPartNumber" & _
                                                     ",decQty" & _
                                                     ",decCost" & _
                                                     ",decRevenue" & _
                                                     ",strStage) " & _
                                                     "VALUES " & _
                                                     "(@SQstrProjNumber,@SQstrPartNumber" & _
                                                     ",@SQdecQty,@SQdecCost,@SQdecRevenue,@SQstrStage)", cn, oTransaction)
                        liRevenueItem.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                        liRevenueItem.Parameters.AddWithValue("@SQstrPartNumber", CStr(oForm.flxBudget.Item(y, 2)))
                        liRevenueItem.Parameters.AddWithValue("@SQdecQty", CDec(oForm.flxBudget.Item(y, 4)))
                        liRevenueItem.Parameters.AddWithValue("@SQdecCost", CDec(oForm.flxBudget.Item(y, 5)))
                        liRevenueItem.Parameters.AddWithValue("@SQdecRevenue", CDec(oForm.flxBudget.Item(y, 6)))
                        liRevenueItem.Parameters.AddWithValue("@SQstrStage", CStr(oForm.flxBudget.Item(y, 1)))
                        liRevenueItem.ExecuteNonQuery()
                    Next

                    ' Add the Stage Budgeting items
                    Dim liStageBudget As SqlClient.SqlCommand
                    ' Writes one row per stage per month. Columns from 2 onward hold monthly
                    ' percentages, so month m is read from column m+1. For example, with
                    ' nudMonthsToComplete at 3, a stage row yields months 1, 2 and 3 from columns
                    ' 2, 3 and 4.
                    For c1Row As Integer = 1 To oForm.flxStageBudgeting.Rows.Count - 1

                        ' nudMonthsToComplete.Value is a Decimal, and Convert.ToInt32 rounds it. A
                        ' value of 0 skips the inner loop, so no budgeting rows are written.
                        For c1Col As Integer = 1 To Convert.ToInt32(oForm.nudMonthsToComplete.Value) Step 1

                            ' Rows with no stage in column 1 are skipped for every month. This
                            ' grid gets no bottom-up cleanup first, so the test happens here
                            ' instead.
                            If Not IsNothing(oForm.flxStageBudgeting.Item(c1Row, 1)) Then
                                liStageBudget = New SqlClient.SqlCommand("INSERT INTO tblProjectsStageBudgeting " & _
                                                                         "(strProjNumber" & _
                                                                         ",strStage" & _
                                                                         ",intMonth" & _
                                                                         ",intPercentage) " & _
                                                                         "VALUES " & _
                                                                         "(@SQstrProjNumber,@SQstrStage" & _
                                                                         ",@SQintMonth,@SQintPercentage)", cn, oTransaction)
                                liStageBudget.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                                liStageBudget.Parameters.AddWithValue("@SQstrStage", CStr(oForm.flxStageBudgeting.Item(c1Row, 1)))
                                liStageBudget.Parameters.AddWithValue("@SQintMonth", c1Col)
                                ' CDec converts an empty month cell to 0 rather than failing.
                                liStageBudget.Parameters.AddWithValue("@SQintPercentage", CDec(oForm.flxStageBudgeting.Item(c1Row, CInt(c1Col + 1))))
                                liStageBudget.ExecuteNonQuery()
                            End If

                        Next

                    Next

                    Dim lv As ListViewItem
                    ' add contacts
                    For Each lv In oForm.lvwContacts.Items
                        ' Contact list columns: the item text is the name, and subitems 1 to 7 are
                        ' contact, street 1, street 2, city, province, postal code and phone. Each
                        ' item must carry all seven subitems, or the indexing throws.
                        Dim liContact As SqlClient.SqlCommand = _
                            New SqlClient.SqlCommand("INSERT INTO tblProjectsContact " & _
                                                     "(strProjNumber" & _
                                                     ",strName" & _
                                                     ",strContact" & _
                                                     ",strStreet1" & _
                                                     ",strStreet2" & _
                                                     ",strCity" & _
                                                     ",strProvince" & _
                                                     ",strPostal" & _
                                                     ",strPhone) " & _
                                                     "VALUES " & _
                                                     "(@SQstrProjNumber,@SQstrName,@SQstrContact,@SQstrStreet1,@SQstrStreet2" & _
                                                     ",@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrPhone)", cn, oTransaction)
                        liContact.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                        liContact.Parameters.AddWithValue("@SQstrName", lv.Text)
                        liContact.Parameters.AddWithValue("@SQstrContact", lv.SubItems(1).Text)
                        liContact.Parameters.AddWithValue("@SQstrStreet1", lv.SubItems(2).Text)
                        liContact.Parameters.AddWithValue("@SQstrStreet2", lv.SubItems(3).Text)
                        liContact.Parameters.AddWithValue("@SQstrCity", lv.SubItems(4).Text)
                        liContact.Parameters.AddWithValue("@SQstrProvince", lv.SubItems(5).Text)
                        liContact.Parameters.AddWithValue("@SQstrPostal", lv.SubItems(6).Text)
                        liContact.Parameters.AddWithValue("@SQstrPhone", lv.SubItems(7).Text)
                        liContact.ExecuteNonQuery()
                    Next
                    ' add problems
                    Dim lvItem As ListViewItem
                    For Each lvItem In oForm.lvwProblem.Items
                        Dim liProblem As SqlClient.SqlCommand = _
                            New SqlClient.SqlCommand("INSERT INTO tblProjectsProblems " & _
                                                     "(strProjNumber" & _
                                                     ",strProblem" & _
                                                     ",strReportedBy" & _
                                                     ",dteReportedOn" & _
                                                     ",dteResolved" & _
                                                     ",strProblemDesc" & _
                                                     ",strResolution) " & _
                                                     "VALUES " & _
                                                     "(@SQstrProjNumber,@SQstrProblem,@SQstrReportedBy,@SQdteReportedOn,@SQdteResolved" & _
                                                     ",@SQstrProblemDesc,@SQstrResolution)", cn, oTransaction)
                        liProblem.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                        liProblem.Parameters.AddWithValue("@SQstrProblem", lvItem.Text)
                        liProblem.Parameters.AddWithValue("@SQstrReportedBy", lvItem.SubItems(1).Text)
                        ' The reported-on date is converted without an IsDate check, so it must
                        ' parse. The resolved date falls back to NULL when it is blank.
                        liProblem.Parameters.AddWithValue("@SQdteReportedOn", CDate(lvItem.SubItems(2).Text))
                        If (IsDate(lvItem.SubItems(3).Text)) Then
                            liProblem.Parameters.AddWithValue("@SQdteResolved", CDate(lvItem.SubItems(3).Text))
                        Else
                            liProblem.Parameters.AddWithValue("@SQdteResolved", DBNull.Value)
                        End If
                        liProblem.Parameters.AddWithValue("@SQstrProblemDesc", lvItem.SubItems(4).Text)
                        liProblem.Parameters.AddWithValue("@SQstrResolution", lvItem.SubItems(5).Text)
                        liProblem.ExecuteNonQuery()
                    Next

                    ' add log
                    For Each lvItem In oForm.lvwLog.Items
                        ' Log entries: the item text is the title, and subitems 1 to 3 are entered
                        ' by, entry date (which must parse as a date) and description.
                        Dim liLogEntry As SqlClient.SqlCommand = _
                            New SqlClient.SqlCommand("INSERT INTO tblProjectsLog " & _
                                                     "(strProjNumber" & _
                                                     ",strEntryTitle" & _
                                                     ",strEnteredBy" & _
                                                     ",dteEntryDate" & _
                                                     ",strDesc) " & _
                                                     "VALUES " & _
                                                     "(@SQstrProjNumber,@SQstrEntryTitle,@SQstrEnteredBy,@SQdteEntryDate,@SQstrDesc)", cn, oTransaction)
                        liLogEntry.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                        liLogEntry.Parameters.AddWithValue("@SQstrEntryTitle", lvItem.Text)
                        liLogEntry.Parameters.AddWithValue("@SQstrEnteredBy", lvItem.SubItems(1).Text)
                        liLogEntry.Parameters.AddWithValue("@SQdteEntryDate", CDate(lvItem.SubItems(2).Text))
                        liLogEntry.Parameters.AddWithValue("@SQstrDesc", lvItem.SubItems(3).Text)
                        liLogEntry.ExecuteNonQuery()
                    Next

                    ' Insert fileList/Attachments to tblProjectF
                    Dim file As clFile

                    ' Stamps each attachment with the project number in strVendName, the property
                    ' that the bulk copy maps to strProjNumber.
                    For Each file In oForm.oFileList
                        file.strVendName = oForm.txtNumber.Text
                    Next

                    ' The bulk copy takes a DataTable, so the file list is converted first. The
                    ' mappings below name source columns after clFile properties, and those
                    ' columns must exist in this table.
                    Dim dteProj As DataTable = ConvertToDataTable(Of clFile)(oForm.oFileList)

                    ' The bulk copy runs on the same connection and transaction, so attachments
                    ' roll back with everything else. FireTriggers makes triggers on tblProjectF
                    ' run for these rows, which a default bulk copy skips.
                    Using bulkCopy As New System.Data.SqlClient.SqlBulkCopy(cn, SqlClient.SqlBulkCopyOptions.Default Or SqlClient.SqlBulkCopyOptions.FireTriggers, oTransaction)
                        bulkCopy.DestinationTableName = "tblProjectF"

                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strVendName", "strProjNumber"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strType", "strType"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("intSize", "intSize"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                        bulkCopy.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("imgFile", "imgFile"))

                        ' Allows up to 900 seconds (15 minutes) before the copy times out, which
                        ' gives time for large files.
                        bulkCopy.BulkCopyTimeout = 900
                        bulkCopy.WriteToServer(dteProj)
                    End Using

                    ' settle data on Resources grid
                    For y = oForm.flxResources.Rows.Count - 1 To 1 Step -1
                        If Len(CStr(oForm.flxResources.Item(y, 1))) <= 0 Then
                            oForm.flxResources.Rows.Remove(y)
                            Continue For
                        End If
                    Next

                    Dim row As Row
                    ' add resources
                    Dim liResource As SqlClient.SqlCommand
                    ' Row 0 is the header and the Index test skips it. Resource columns: 1 asset
                    ' code (bound through the parameter named for a part number), 3 reference, 4
                    ' assigned date, 5 left date; column 2 is not saved.
                    For Each row In oForm.flxResources.Rows
                        If row.Index > 0 Then
                            liResource = New SqlClient.SqlCommand("INSERT INTO tblProjectsResources " & _
                                                                  "(strProjNumber," & _
                                                                  "strAssetCode," & _
                                                                  "strReference," & _
                                                                  "dteAssignedDate," & _
                                                                  "dteLeftDate) VALUES (@SQstrProjNumber" & _
                                                                  ",@SQstrPartNumber" & _
                                                                  ",@SQstrReference" & _
                                                                  ",@SQdteAssignedDate" & _
                                                                  ",@SQdteLeftDate)", cn, oTransaction)
                            liResource.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                            liResource.Parameters.AddWithValue("@SQstrPartNumber", row.Item(1))
                            liResource.Parameters.AddWithValue("@SQstrReference", row.Item(3))
                            liResource.Parameters.AddWithValue("@SQdteAssignedDate", CDate(row.Item(4)).Date)
                            ' An empty left date is stored as NULL. As in the stage insert,
                            ' CDate(Nothing) in the unused IIf branch does not throw.
                            liResource.Parameters.AddWithValue("@SQdteLeftDate", IIf((IsNothing(row.Item(5))), DBNull.Value, CDate(row.Item(5)).Date))
                            liResource.ExecuteNonQuery()
                        End If
                    Next

                    ' settle data on insurance grid
                    For y = oForm.flxFInsurance.Rows.Count - 1 To 1 Step -1
                        If Len(CStr(oForm.flxFInsurance.Item(y, 1))) <= 0 Then
                            oForm.flxFInsurance.Rows.Remove(y)
                            Continue For
                        End If
                    Next

                    ' insert insurance grid rows
                    Dim inRow As Row
                    Dim liInsurance As SqlClient.SqlCommand
                    For Each inRow In oForm.flxFInsurance.Rows
                        ' A row is saved only when insured value, policy number, description and
                        ' expiry date (columns 1 to 4) are all present; other rows are skipped
                        ' without an error. And does not short-circuit, so every test is
                        ' evaluated.
                        If inRow.Index > 0 And Not IsNothing(inRow.Item(1)) And Not IsNothing(inRow.Item(3)) And Not IsNothing(inRow.Item(2)) And IsNothing(inRow.Item(4)) = False Then
                            liInsurance = New SqlClient.SqlCommand("INSERT INTO tblProjectsInsurance " & _
                                                                  "(strProjNumber, " & _
                                                                  "decInsuredValue, " & _
                                                                  "strPolicyNumber, " & _
                                                                  "strDescription, " & _
                                                                  "dteExpiryDate, " & _
                                                                  "strNote) " & _
                                                                  "VALUES  " & _
                                                                  "(@SQstrProjNumber, " & _
                                                                  "@SQdecInsuredValue, " & _
                                                                  "@SQstrPolicyNumber, " & _
                                                                  "@SQstrDescription, " & _
                                                                  "@SQdteExpiryDate, " & _
                                                                  "@SQstrNote)", cn, oTransaction)
                            liInsurance.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                            liInsurance.Parameters.AddWithValue("@SQdecInsuredValue", (CDec(inRow.Item(1))))
                            liInsurance.Parameters.AddWithValue("@SQstrPolicyNumber", (CStr(inRow.Item(2))))
                            liInsurance.Parameters.AddWithValue("@SQstrDescription", (CStr(inRow.Item(3))))
                            liInsurance.Parameters.AddWithValue("@SQdteExpiryDate", (CDate(inRow.Item(4))).Date)
                            ' The note is optional and is stored as an empty string, not NULL,
                            ' when it is missing.
                            If Not IsNothing(inRow.Item(5)) Then
                                liInsurance.Parameters.AddWithValue("@SQstrNote", (CStr(inRow.Item(5))))
                            Else
                                liInsurance.Parameters.AddWithValue("@SQstrNote", "")
                            End If
                            liInsurance.ExecuteNonQuery()
                        End If
                    Next

                    ' settle data on guarantees grid
                    For y = oForm.flxFGuarantees.Rows.Count - 1 To 1 Step -1
                        If Len(CStr(oForm.flxFGuarantees.Item(y, 1))) <= 0 Then
                            oForm.flxFGuarantees.Rows.Remove(y)
                            Continue For
                        End If
                    Next

                    ' insert guarantees grid rows
                    Dim guRow As Row
                    Dim liGuarantee As SqlClient.SqlCommand
                    For Each guRow In oForm.flxFGuarantees.Rows
                        ' Guarantee rows need columns 1 to 5 (name, contact number, email, value,
                        ' expiry date), and incomplete rows are skipped silently. A missing note
                        ' in column 6 becomes an empty string.
                        If guRow.Index > 0 And Not IsNothing(guRow.Item(1)) And Not IsNothing(guRow.Item(5)) And Not IsNothing(guRow.Item(2)) And Not IsNothing(guRow.Item(3)) And IsNothing(guRow.Item(4)) = False Then
                            liGuarantee = New SqlClient.SqlCommand("INSERT INTO tblProjectsGuarantees " & _
                                                                  "(strProjNumber, " & _
                                                                  "strGuarantorName, " & _
                                                                  "strContactNumber, " & _
                                                                  "strEmail, " & _
                                                                  "decValue, " & _
                                                                  "dteExpiryDate, " & _
                                                                  "strNote) " & _
                                                                  "VALUES " & _
                                                                  "(@SQstrProjNumber, " & _
                                                                  "@SQstrGuarantorName, " & _
                                                                  "@SQstrContactNumber, " & _
                                                                  "@SQstrEmail, " & _
                                                                  "@SQdecValue, " & _
                                                                  "@SQdteExpiryDate, " & _
                                                                  "@SQstrNote)", cn, oTransaction)
                            liGuarantee.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                            liGuarantee.Parameters.AddWithValue("@SQstrGuarantorName", CStr(guRow.Item(1)))
                            liGuarantee.Parameters.AddWithValue("@SQstrContactNumber", (CStr(guRow.Item(2))))
                            liGuarantee.Parameters.AddWithValue("@SQstrEmail", (CStr(guRow.Item(3))))
                            liGuarantee.Parameters.AddWithValue("@SQdecValue", (CDec(guRow.Item(4))))
                            liGuarantee.Parameters.AddWithValue("@SQdteExpiryDate", (CDate(guRow.Item(5))).Date)
                            If Not IsNothing(guRow.Item(6)) Then
                                liGuarantee.Parameters.AddWithValue("@SQstrNote", (CStr(guRow.Item(6))))
                            Else
                                liGuarantee.Parameters.AddWithValue("@SQstrNote", "")
                            End If
                            liGuarantee.ExecuteNonQuery()
                        End If
                    Next

                    ' add other project details
                    Dim dtRow As DataRow
                    ' Each row of the dialog's dtFO table becomes one tblProjectsOther row. The
                    ' OtherType, Row, FieldName, FieldType and Value columns are all passed as
                    ' strings, including the row number.
                    For Each dtRow In oForm.dtFO.Rows
                        Dim command As SqlClient.SqlCommand
                        command = New SqlClient.SqlCommand("INSERT INTO tblProjectsOther " & _
                                                                  "(strProjNumber, " & _
                                                                  "strType, " & _
                                                                  "lngRow, " & _
                                                                  "strFieldName, " & _
                                                                  "strFieldType, " & _
                                                                  "strFieldValue) " & _
                                                         "VALUES  " & _
                                                            "(@SQstrProjNumber, " & _
                                                             "@SQstrType, " & _
                                                             "@SQlngRow, " & _
                                                             "@SQstrFieldName, " & _
                                                             "@SQstrFieldType, " & _
                                                             "@SQstrFieldValue)", cn, oTransaction)
                        command.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                        command.Parameters.AddWithValue("@SQstrType", CStr(dtRow("OtherType")))
                        command.Parameters.AddWithValue("@SQlngRow", CStr(dtRow("Row")))
                        command.Parameters.AddWithValue("@SQstrFieldName", CStr(dtRow("FieldName")))
                        command.Parameters.AddWithValue("@SQstrFieldType", CStr(dtRow("FieldType")))
                        command.Parameters.AddWithValue("@SQstrFieldValue", CStr(dtRow("Value")))
                        command.ExecuteNonQuery()
                    Next

                    ' add checklist information
                    Dim checkListCommand As New SqlClient.SqlCommand("DELETE FROM tblProjectsCheckList " & _
                                                                     "WHERE strProjNumber = @SQstrProjNumber", cn, oTransaction)
                    ' Clears any checklist rows already stored under this project number, so that
                    ' after the commit the inserts below are the only checklist rows for it.
                    checkListCommand.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                    checkListCommand.ExecuteNonQuery()

                    ' A single command is reused for every row. Its parameters are cleared at the
                    ' top of each pass, so the names are not added twice.
                    Dim checkListInsertCommand As New SqlClient.SqlCommand("INSERT INTO tblProjectsCheckList VALUES (@SQstrProjNumber, @SQstrField, @SQstrValue)", cn, oTransaction)
                    Dim cl As Integer = 0
                    ' Row 0 is the header. The columns read are 1 caption (used only in the error
                    ' message), 2 value, 3 field name and 4 mandatory flag.
                    For x As Integer = 1 To oForm.flxChecklist.Rows.Count - 1
                        cl += 1

                        checkListInsertCommand.Parameters.Clear()
                        checkListInsertCommand.Parameters.AddWithValue("@SQstrProjNumber", oForm.txtNumber.Text)
                        checkListInsertCommand.Parameters.AddWithValue("@SQstrField", oForm.flxChecklist(x, 3))
                        checkListInsertCommand.Parameters.AddWithValue("@SQstrValue", oForm.flxChecklist(x, 2))

                        ' A mandatory field whose value is blank after trimming throws, which
                        ' lands in the Catch below. Everything inserted so far is rolled back, the
                        ' message is shown and the dialog reopens so the user can fill the field
                        ' in. For example, a mandatory row whose value is two spaces stops the
                        ' save.
                        If CBool(oForm.flxChecklist(x, 4)) = True Then
                            If CStr(oForm.flxChecklist(x, 2)).Trim = "" Then
                                ' this field is mandatory
                                Throw New InvalidUserOperationException("Check List - " & oForm.flxChecklist(x, 1) & " is a mandatory field!")
                            End If
                        End If

                        checkListInsertCommand.ExecuteNonQuery()
                    Next

                    ' commit transaction
                    oTransaction.Commit()
                    ' Refresh any open forms
                    MainForm.RefreshAllForms()

                    ' These calls follow Commit, so the new project is already stored when the
                    ' forms refresh and the search runs.
                    If PL_VPNModeOn Then
                        RefreshForm()
                    End If

                    ' do the search to display the first
                    DoSearch(oForm.txtNumber.Text, True)

                    ' Only a fully committed save leaves the loop; control then falls to the end
                    ' of the Using block.
                    Exit While

                Catch ex As Exception
                    Try
                        ' Rollback runs only if BeginTransaction was reached. It sits inside its
                        ' own empty Try, so a broken connection does not hide the original error.
                        If Not oTransaction Is Nothing Then oTransaction.Rollback()
                    Catch : End Try
                    ErrorDialog.Show(ex, Me, False)
                    ' Returns to show the same dialog again. Grid rows removed during the failed
                    ' attempt stay removed.
                    Continue While
                Finally
                    Try
                        ' Runs after success, failure and Continue alike, so each loop pass starts
                        ' with cn closed.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try
            Else
                ' Cancel, or any result other than OK, leaves without writing anything.
                Return
            End If
        End While

        ' Reached only after a successful save through Exit While.
        oForm.blnIsloading = False

        End Using
    End Sub
#End Region

End Class
End Namespace
