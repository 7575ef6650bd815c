' Edits one production job at a time: a part to assemble or disassemble, its quantity, location,
' work centre, start and due times, and later its completion details. Load fills the work-centre
' lists and reads the next job number, then ClearTheform sets up a blank new job. LoadDocument
' fills the same controls from tblProductionSchedule and locks them; it is reached from the open
' picker and from the previous and next buttons. Each database method opens the shared connection
' cn and closes it in its Finally block. _blnNewJob, the record button's enabled state, and
' blnRecordInProgress with the button's Tag decide which controls are editable and whether record,
' preview and print may run; delete, preview and print all act on the number shown in
' lblDocNumber.
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvProductionJob

    ''' <summary>
    ''' Default for every date and time picker on a new job; it is the session date unless the
    ''' constructor receives a different date.
    ''' </summary>
    Private _dteStartDate As Date = Palladium.Common.Settings.mSysVariables.dteSessionDate
    ''' <summary>
    ''' Next job number, read once in LoadTheForm as one more than the highest value in tblLastIDs,
    ''' or 1 when that table holds no value; GetNextDocNumber formats it for display.
    ''' </summary>
    Private _lngPSNumber As Int64 = 0
    ''' <summary>
    ''' True while the form shows an unrecorded job; it enables the component viewer and picks the
    ''' branch taken by LockDownAfterRecord.
    ''' </summary>
    Private _blnNewJob As Boolean = True
    ''' <summary>
    ''' Set together with btnRecord.Tag = "Record" while a recording runs, so a second click, menu
    ''' command, preview or print is ignored until the Finally block clears both.
    ''' </summary>
    Private blnRecordInProgress As Boolean = False

    ''' <summary>
    ''' The default #12:00:00 AM# is midnight on 1 January of year 1, the Date default, and is
    ''' treated as no date given, so only a real date replaces the session date.
    ''' </summary>
    Public Sub New(Optional ByVal StartDate As Date = #12:00:00 AM#)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not StartDate = #12:00:00 AM# Then _dteStartDate = StartDate

    End Sub

    ''' <summary>
    ''' LoadTheForm runs first so the controls are filled before any font change.
    ''' </summary>
    Private Sub frmInvProductionJob_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Set up form and local variables
        LoadTheForm()

        'Get screen dpi
        Dim FCurrentdpiX As Integer
        Dim FCurrentdpiY As Integer
        ' DpiX and DpiY are Single values, rounded when stored in the Integer variables.
        Using g As Graphics = Me.CreateGraphics()
            FCurrentdpiX = g.DpiX
            FCurrentdpiY = g.DpiY
        End Using


        'Some Labels do not have Automatic Size and the Font change when we are with different DPI
        'So we resize the Fonts to overcome this issue.
        If 100 < FCurrentdpiX And 125 > FCurrentdpiX Then
            ' Only displays strictly between 100 and 125 dpi qualify, for example the common 120
            ' dpi; the standard 96 dpi and anything at or above 125 dpi keep the designed fonts.
            ' The list passed in is empty.
            Dim aListofControl As New List(Of String)

            Dim FontResize As New FontResize
            FontResize.ChangeFontSize(Me, aListofControl)
        End If

    End Sub

    ''' <summary>
    ''' Runs once, from Load. It sets captions, reads the next job number and fills the two
    ''' work-centre lists, then hands over to ClearTheform, which needs those lists filled before it
    ''' can select entry 0.
    ''' </summary>
    Private Sub LoadTheForm()

        Try
            'Set title of main window
            tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName

            ' Set names of recording
            btnRecord.Text = PL_NameRecord
            ' The "#Rec#" placeholder in the menu caption takes the record name; a leading "&" is
            ' added only when that name starts with R, which makes R the menu access key.
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord))

            ' Set names preview menu
            mnuNavPreviousNumber.Text = "&Previous Document (" & PL_NameCustomer & ")"
            mnuNavNextNumber.Text = "&Next Document (" & PL_NameCustomer & ")"

            'Open database
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Get next sequence number
            Dim cmdNextJobNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngPSNumber),0) + 1 " & _
                                                                "FROM tblLastIDs", cn)
            ' ExecuteScalar returns an Object that is converted into the Int64 field; MAX plus
            ' ISNULL yields 1 when tblLastIDs holds no number.
            _lngPSNumber = cmdNextJobNumber.ExecuteScalar

            'Fill Work Center combo
            cboWorkCentre.Items.Add("<< None >>")
            ' cboWorkCentre shows descriptions and cboWorkCentreSelected holds the matching codes
            ' at the same index, so both lists must receive their entries in the same order,
            ' starting with the None entry at index 0.
            cboWorkCentreSelected.Items.Add("<< None >>")
            cboWorkCentre.SelectedIndex = 0
            Dim cmdWorkCentres As New SqlClient.SqlCommand("SELECT strInvWCCode, strDesc " & _
                                                            "FROM tblInvWorkCentre " & _
                                                            "WHERE bitInactive = 0 " & _
                                                            "ORDER BY strDesc", cn)
            ' Active work centres sorted by description; column 1 goes to the visible list and
            ' column 0 to the code list.
            Using drWorkCentres As SqlClient.SqlDataReader = cmdWorkCentres.ExecuteReader
                While drWorkCentres.Read
                    cboWorkCentre.Items.Add(CStr(drWorkCentres(1)))
                    cboWorkCentreSelected.Items.Add(CStr(drWorkCentres(0)))
                End While
                drWorkCentres.Close()
            End Using

        Catch ex As Exception
            ' On failure the form closes and ClearTheform below is skipped.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
            Return

        Finally
            'Close database
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True and the
                ' connection is closed; errors from Close are swallowed here.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        'Clear form
        ClearTheform()
    End Sub

    ''' <summary>
    ''' Puts the form into new-job mode without advancing the job number. GetNextDocNumber is called
    ''' with no increment, so repeated clears show the same number.
    ''' </summary>
    Private Sub ClearTheform()
        blnRecordInProgress = False

        'Clear Form - Re-instate
        txtPartNumber.Text = ""
        txtDesc.Text = ""
        lblDocNumber.Text = GetNextDocNumber()
        nudReqQty.Value = 1
        dtpStartDate.Value = _dteStartDate
        dtpStartTime.Value = _dteStartDate
        dtpDueDate.Value = _dteStartDate
        dtpDueTime.Value = _dteStartDate
        optAssemble.Checked = True
        ' When the box was ticked, unticking it fires chkManufactureComplete_CheckedChanged, which
        ' can disable btnRecord. btnRecord is re-enabled further down, so that line must stay
        ' after this one.
        chkManufactureComplete.Checked = False
        dtpCompletionDate.Value = _dteStartDate
        dtpCompletionTime.Value = _dteStartDate
        nudManufacturedQty.Value = 1
        txtAssemblyNumber.Text = ""
        ' Locations belong to a part, so this list stays empty until cmdFind_Click loads the
        ' chosen part's locations.
        cboLocation.Items.Clear()

        'Set form edit mode - New document
        cmdFind.Enabled = True
        nudReqQty.Enabled = True
        cboLocation.Enabled = True
        dtpStartDate.Enabled = True
        dtpStartTime.Enabled = True
        dtpDueDate.Enabled = True
        dtpDueTime.Enabled = True
        optAssemble.Enabled = True
        optDisAssemble.Enabled = True
        chkManufactureComplete.Enabled = False
        dtpCompletionDate.Enabled = False
        dtpCompletionTime.Enabled = False
        nudManufacturedQty.Enabled = False
        txtAssemblyNumber.Enabled = False
        cmdFindAssembly.Enabled = False
        btnRecord.Enabled = True
        btnDelete.Visible = False
        mnuDelete.Visible = False
        btnViewComponents.Enabled = False
        ' This also resets the code list to None through cboWorkCentre_SelectedIndexChanged.
        cboWorkCentre.SelectedIndex = 0
        cboWorkCentre.Enabled = True

        'Set new job
        _blnNewJob = True

    End Sub

    ''' <summary>
    ''' Shows a stored job read-only. The fields come from tblProductionSchedule joined to tblInv by
    ''' part number, so a job whose part is missing from tblInv returns no row. With no row, the
    ''' ignored Read result lets the first column access throw, and the Catch turns that into an
    ''' error message and a blank new job.
    ''' </summary>
    Public Sub LoadDocument(ByVal strProdNumber As String)

        Try
            'Open database
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Declare and open command
            Dim cmdJob As New SqlClient.SqlCommand("SELECT PS.strProdNumber, PS.strPartNumber, INV.strDesc, " & _
                                                   "PS.decReqQty, PS.strLocName, PS.dteStartDate, " & _
                                                   "PS.dteDueDate, PS.blnDisassemble, PS.blnCompleted, " & _
                                                   "PS.dteCompletedDate, PS.decManQty, PS.strAsmDocID, " & _
                                                   "PS.strInvWCCode " & _
                                                   "FROM tblProductionSchedule PS " & _
                                                   "INNER JOIN tblInv INV ON INV.strPartNumber = PS.strPartNumber " & _
                                                   "WHERE PS.strProdNumber = @SQstrProdNumber", cn)
            cmdJob.Parameters.AddWithValue("@SQstrProdNumber", strProdNumber)

            'Set New document flag as false
            _blnNewJob = False

            'Execute command
            Using drJob As SqlClient.SqlDataReader = cmdJob.ExecuteReader

                'Load first record
                drJob.Read()

                'Transfer values to form 
                lblDocNumber.Text = drJob(0)
                ' _blnNewJob is already False, so setting the part number makes
                ' txtPartNumber_TextChanged disable the component viewer.
                txtPartNumber.Text = drJob(1)
                txtDesc.Text = drJob(2)
                cmdFind.Enabled = False
                nudReqQty.Value = drJob(3)
                nudReqQty.Enabled = False
                cboLocation.Items.Clear()
                cboLocation.Items.Add(CStr(drJob(4)))
                ' The list is cleared first, so index 0 is the stored location.
                cboLocation.SelectedIndex = 0
                cboLocation.Enabled = False
                ' Both pickers of each pair receive the full stored DateTime and each shows its
                ' own part. If the start assignment makes dtpStartDate_ValueChanged raise the due
                ' date, the stored due value assigned below overwrites that change.
                dtpStartDate.Value = drJob(5)
                dtpStartDate.Enabled = False
                dtpStartTime.Value = drJob(5)
                dtpStartTime.Enabled = False
                dtpDueDate.Value = drJob(6)
                dtpDueDate.Enabled = False
                dtpDueTime.Value = drJob(6)
                dtpDueTime.Enabled = False
                ' blnDisassemble decides the direction: False ticks Assemble and True ticks
                ' Disassemble.
                optAssemble.Checked = Not CBool(drJob(7))
                optDisAssemble.Checked = drJob(7)
                optAssemble.Enabled = False
                optDisAssemble.Enabled = False

                'Check if manufacturing is complete
                chkManufactureComplete.Checked = drJob(8)
                ' Setting the tick box above raises chkManufactureComplete_CheckedChanged, which
                ' may enable the completion inputs and btnRecord. The branch below and the
                ' record-button disable at the end override that. A completed job stays locked and
                ' cannot be deleted; an open job keeps the tick box usable and can be deleted.
                If drJob(8) Then
                    nudManufacturedQty.Value = drJob(10)
                    ' Assigning the completion date runs dtpCompletionDate_ValueChanged, which
                    ' raises it to the start date if it is earlier.
                    dtpCompletionDate.Value = drJob(9)
                    dtpCompletionTime.Value = drJob(9)
                    ' The assembly document is optional, so NULL shows as an empty box.
                    If Not drJob.IsDBNull(11) Then
                        txtAssemblyNumber.Text = drJob(11)
                    Else
                        txtAssemblyNumber.Text = ""
                    End If
                    cmdFindAssembly.Enabled = False
                    chkManufactureComplete.Enabled = False
                    nudManufacturedQty.Enabled = False
                    dtpCompletionDate.Enabled = False
                    dtpCompletionTime.Enabled = False
                    txtAssemblyNumber.Enabled = False
                    btnDelete.Visible = False
                    mnuDelete.Visible = False
                Else
                    chkManufactureComplete.Enabled = True
                    btnDelete.Visible = True
                    mnuDelete.Visible = True
                End If

                'Transfer values to form 
                If IsDBNull(drJob(12)) Then
                    cboWorkCentre.SelectedIndex = 0
                Else
                    ' The stored code is looked up in the code list, and its index selects the
                    ' matching description. The list holds only active work centres, so a code not
                    ' found there gives -1 and leaves no description selected.
                    cboWorkCentre.SelectedIndex = cboWorkCentreSelected.FindStringExact(drJob(12))
                End If
                cboWorkCentre.Enabled = False
                ' A disabled record button is what btnUserEntered_Click, preview and print read as
                ' a recorded job.
                btnRecord.Enabled = False

                'Close reader
                drJob.Close()

            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' A failed load leaves a blank new job rather than a half-filled one.
            ClearTheform()

        Finally
            'Close database
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all four start and due pickers, but it compares only the two date pickers' full
    ''' values and raises the due value to the start value when due is earlier. Example: start 10
    ''' March 14:00 with due 9 March gives due 10 March 14:00. The assignment raises this event
    ''' again; the condition is then false, so it does not repeat.
    ''' </summary>
    Private Sub dtpStartDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStartDate.ValueChanged, dtpStartTime.ValueChanged, dtpDueDate.ValueChanged, dtpDueTime.ValueChanged
        If dtpDueDate.Value < dtpStartDate.Value Then
            dtpDueDate.Value = dtpStartDate.Value
        End If
    End Sub

    ''' <summary>
    ''' Keeps the completion date no earlier than the start date picker's full value; the completion
    ''' time picker is not checked.
    ''' </summary>
    Private Sub dtpCompletionDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCompletionDate.ValueChanged
        If dtpCompletionDate.Value < dtpStartDate.Value Then
            dtpCompletionDate.Value = dtpStartDate.Value
        End If
    End Sub

    ''' <summary>
    ''' The flag and the Tag both block re-entry. The empty Catch swallows any exception from
    ''' FileRecord, and the Finally always restores the cursor and clears both guards.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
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

    ''' <summary>
    ''' After a part is picked, this fills the part's default work centre and its locations;
    ''' cancelling the picker changes nothing. The picker opens with the BOMItemsOnly filter, and
    ''' its multiple-select controls are hidden so that a single part comes back.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        Try
            'New Inventory selector window
            Dim newInvPicker As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.BOMItemsOnly, "", "", False, "REGULAR", "", False, False, "", False, "")
            newInvPicker.tssMultipleSelect.Visible = False
            newInvPicker.cboMultipleSelect.Visible = False

            'Display Inventory selector
            If newInvPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                'Transfer the data
                txtPartNumber.Text = newInvPicker.strPickedPart
                txtDesc.Text = newInvPicker.strPickedPartDesc

                'Pick up workcentre
                'Open database data if not open
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                'Declare and open command
                Dim cmdWorkCentreFind As New SqlClient.SqlCommand("SELECT strInvWCCode " & _
                                                                  "FROM tblInv " & _
                                                                  "WHERE (ISNULL(strInvWCCode,'') <> '') " & _
                                                                  "AND (strPartNumber = @SQPartNumber)", _
                                                                  cn)
                ' Only a non-empty work-centre code on the part counts. No row leaves the None
                ' entry selected, and a code missing from the active list gives index -1.
                cmdWorkCentreFind.Parameters.AddWithValue("@SQPartNumber", txtPartNumber.Text)

                'Execute command
                Using drWorkCentreFind As SqlClient.SqlDataReader = cmdWorkCentreFind.ExecuteReader

                    'Check if anything is returned
                    If Not drWorkCentreFind.HasRows Then
                        cboWorkCentre.SelectedIndex = 0
                    Else

                        'Get Workcentre
                        drWorkCentreFind.Read()
                        cboWorkCentre.SelectedIndex = cboWorkCentreSelected.FindStringExact(drWorkCentreFind(0))
                    End If

                    'Close reader
                    drWorkCentreFind.Close()
                End Using

                'Pick up locations assigned to Inventory item
                Dim strLocDefault As String = ""

                'Clear location combo
                cboLocation.Items.Clear()

                'Declare and open command
                Dim cmdLocations As New SqlClient.SqlCommand("SELECT strLocName, bitDefault " & _
                                                             "FROM tblInvExt " & _
                                                             "WHERE strPartNumber = @SQPartNum AND bitInactive = 0 " & _
                                                             "ORDER BY strLocName", cn)
                ' Only active locations of the part are read, sorted by name; when several rows
                ' are flagged as default, the last one read wins.
                cmdLocations.Parameters.AddWithValue("@SQPartNum", txtPartNumber.Text)

                'Execute command
                Using drLocations As SqlClient.SqlDataReader = cmdLocations.ExecuteReader

                    'Load locations to combobox
                    While drLocations.Read

                        'Fill combo with location
                        cboLocation.Items.Add(CStr(drLocations(0)))

                        'Load default location
                        If drLocations(1) Then strLocDefault = drLocations(0)
                    End While

                    'Close reader
                    drLocations.Close()
                End Using

                'Set location to default location
                cboLocation.SelectedIndex = cboLocation.FindStringExact(strLocDefault)

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally

            'Close database
            Try
                If cn.State Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Enter in the part box opens the same picker as the find button.
    ''' </summary>
    Private Sub txtPartNumber_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartNumber.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdFind.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Builds the displayed job number from _lngPSNumber after adding AddIncrement to it, so a
    ''' nonzero argument advances the counter for good. The number is left-padded with zeros to nine
    ''' digits, and when the current user has a PSNumber prefix, that prefix and a dash go in front.
    ''' Example: 42 gets seven zeros, giving "PS-000000042", or "PS-AB-000000042" with prefix AB. A
    ''' number of nine or more digits gets no zeros, because the loop's upper bound is then zero or
    ''' less.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Int64 = 0) As String
        Dim strZeros As String = ""

        'Increment if Needed
        _lngPSNumber += AddIncrement

        'Get number of zeros
        For i = 1 To (9 - Len(CStr(_lngPSNumber)))
            strZeros += "0"
        Next

        'Set zeros
        If Len(PL_oCurrentUser.PSNumber) > 0 Then
            strZeros = PL_oCurrentUser.PSNumber & "-" & strZeros
        End If

        'Get full code
        GetNextDocNumber = "PS-" & strZeros & _lngPSNumber

    End Function

    ''' <summary>
    ''' Up and Down step the three time pickers by 30 minutes instead of changing the focused field,
    ''' for example 09:45 to 10:15; suppressing the key stops the picker's own handling. Changing
    ''' dtpStartTime or dtpDueTime also runs the due date check.
    ''' </summary>
    Private Sub dtpStartTime_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dtpStartTime.KeyDown, dtpDueTime.KeyDown, dtpCompletionTime.KeyDown
        Dim dtPicker As DateTimePicker = CType(sender, DateTimePicker)

        'Check if it is up arrow
        If e.KeyValue = Keys.Up Then
            dtPicker.Value = dtPicker.Value.AddMinutes(30)
            e.SuppressKeyPress = True
        ElseIf e.KeyValue = Keys.Down Then
            dtPicker.Value = dtPicker.Value.AddMinutes(-30)
            e.SuppressKeyPress = True
        End If

    End Sub

    ''' <summary>
    ''' Sets the controls after a recording. For a new job the header is locked, the job stops
    ''' counting as new, and the completion tick box and delete become available, as for an open job
    ''' loaded by LoadDocument. Otherwise completion details were recorded, so every completion
    ''' input is locked and delete is hidden, as for a completed job.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        If _blnNewJob Then
            'Set form edit mode - First record
            _blnNewJob = False
            cmdFind.Enabled = False
            nudReqQty.Enabled = False
            cboLocation.Enabled = False
            dtpStartDate.Enabled = False
            dtpStartTime.Enabled = False
            dtpDueDate.Enabled = False
            dtpDueTime.Enabled = False
            optAssemble.Enabled = False
            optDisAssemble.Enabled = False
            dtpCompletionDate.Enabled = False
            dtpCompletionTime.Enabled = False
            nudManufacturedQty.Enabled = False
            cmdFindAssembly.Enabled = False
            btnRecord.Enabled = False
            chkManufactureComplete.Enabled = True
            btnViewComponents.Enabled = False
            btnDelete.Visible = True
            mnuDelete.Visible = True

        Else
            dtpCompletionDate.Enabled = False
            dtpCompletionTime.Enabled = False
            nudManufacturedQty.Enabled = False
            txtAssemblyNumber.Enabled = False
            cmdFindAssembly.Enabled = False
            chkManufactureComplete.Enabled = False
            btnRecord.Enabled = False
            btnDelete.Visible = False
            mnuDelete.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Opens the document picker for production schedules, with the session date as both ends of
    ''' its range, and loads the picked job.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim oDocPicker As New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.ProductionSchedule, _
                                                  Palladium.Common.Settings.mSysVariables.dteSessionDate, _
                                                  Palladium.Common.Settings.mSysVariables.dteSessionDate, True, False, False)
        If oDocPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            LoadDocument(oDocPicker.strPickedDocNumber)

        End If
    End Sub

    ''' <summary>
    ''' Menu commands forward to the toolbar buttons, so each action has one code path, including
    ''' the re-entry guard on recording.
    ''' </summary>
    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        btnNew.PerformClick()
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        btnOpen.PerformClick()
    End Sub

    Private Sub mnuFileRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRecord.Click
        btnRecord.PerformClick()
    End Sub

    ''' <summary>
    ''' Finds the highest uncleared job number that sorts below the shown one; zero-padding to nine
    ''' digits makes text order match numeric order for numbers with the same prefix. When none
    ''' exists, MAX returns NULL, converting that DBNull into the String throws, and the Catch
    ''' reports that there are no further documents. LoadDocument handles its own errors, so this
    ''' message covers only the lookup.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click

        'Variables
        Dim strDocNumber As String

        Try

            'Open database
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Get Previous Document Number
            Dim cmdPrevDoc As New SqlClient.SqlCommand("SELECT MAX(strProdNumber) " & _
                                                       "FROM tblProductionSchedule " & _
                                                       "WHERE strProdnumber < @SQDocNumber AND bitCleared = 0", cn)
            cmdPrevDoc.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            strDocNumber = cmdPrevDoc.ExecuteScalar

            'Goto document
            LoadDocument(strDocNumber)

        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            'Close database
            Try
                If cn.State Then cn.Close()
            Catch
                'Do Nothing
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of btnPrev_Click using MIN and greater-than, so it steps to the next uncleared number
    ''' and shows the same message past the last one.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        'Variables
        Dim strDocNumber As String

        Try

            'Open database
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Get Next Document Number
            Dim cmdNextDoc As New SqlClient.SqlCommand("SELECT MIN(strProdNumber) " & _
                                                       "FROM tblProductionSchedule " & _
                                                       "WHERE strProdnumber > @SQDocNumber AND bitCleared = 0", cn)
            cmdNextDoc.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            strDocNumber = cmdNextDoc.ExecuteScalar

            'Goto document
            LoadDocument(strDocNumber)

        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            'Close database
            Try
                If cn.State Then cn.Close()
            Catch
                'Do Nothing
            End Try
        End Try

    End Sub

    Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPreviousNumber.Click
        btnPrev.PerformClick()
    End Sub

    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNextNumber.Click
        btnNext.PerformClick()
    End Sub

    ''' <summary>
    ''' Searches assembly documents dated between the start date and completion date pickers and
    ''' copies the picked number into the assembly box.
    ''' </summary>
    Private Sub cmdFindAssembly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindAssembly.Click
        Dim oDocPicker As New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.Assembly, _
                                              dtpStartDate.Value, dtpCompletionDate.Value, True, True, False)
        If oDocPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAssemblyNumber.Text = oDocPicker.strPickedDocNumber
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while gbManufacturing is disabled. Otherwise the record button and every
    ''' completion input follow the tick, so an open job is completed by ticking the box, filling in
    ''' the details and recording.
    ''' </summary>
    Private Sub chkManufactureComplete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManufactureComplete.CheckedChanged
        If Not gbManufacturing.Enabled Then Exit Sub
        btnRecord.Enabled = chkManufactureComplete.Checked
        nudManufacturedQty.Enabled = chkManufactureComplete.Checked
        dtpCompletionDate.Enabled = chkManufactureComplete.Checked
        dtpCompletionTime.Enabled = chkManufactureComplete.Checked
        txtAssemblyNumber.Enabled = chkManufactureComplete.Checked
        cmdFindAssembly.Enabled = chkManufactureComplete.Checked

    End Sub

    ''' <summary>
    ''' Needs a recorded job, judged by a disabled record button. The exception is thrown and caught
    ''' at once so the message goes through ErrorDialog like the other errors.
    ''' </summary>
    Private Sub btnUserEntered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click

        'Check for record Mode
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
            Exit Sub
        End If

        'Variables
        Dim userEnteredForm As frmUserEntered

        Try
            'Open database connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Declare Command
            Dim cmdUserEntered As New SqlClient.SqlCommand
            cmdUserEntered.Connection = cn
            cmdUserEntered.CommandText = "SELECT dteSystemDate,strUserName " & _
                                            "FROM tblProductionSchedule " & _
                                            "WHERE strProdNumber = @SQDocID"
            cmdUserEntered.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)

            'Execute Command
            Using drUserEntered As SqlClient.SqlDataReader = cmdUserEntered.ExecuteReader
                If Not drUserEntered.HasRows Then
                    Throw New NoDataFoundException("User / Document not found.")
                Else
                    drUserEntered.Read()
                    ' Column 1 is the user name and column 0 the system date. userEnteredForm is
                    ' assigned only here, and every failure leaves through the Catch's Exit Sub,
                    ' so the dialog at the end is shown only when the form was built.
                    userEnteredForm = New frmUserEntered(drUserEntered(1), drUserEntered(0))
                    drUserEntered.Close()
                End If
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            'Close database connection
            Try
                If cn.State Then cn.Close()
            Catch
                'Do nothing
            End Try
        End Try

        'Show form
        userEnteredForm.ShowDialog(Me)
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        'Clear form
        ClearTheform()

    End Sub

    ''' <summary>
    ''' The window is restored first when minimized, because BringToFront only changes stacking
    ''' order and leaves a minimized window minimized.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        'Show main window to front
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal

        'Bring main window to front
        mSystemVariables.MainForm.BringToFront()


    End Sub

    Private Sub mnuNavHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavHome.Click
        btnHome.PerformClick()
    End Sub

    ''' <summary>
    ''' An unrecorded job must be recorded first. After confirmation, FileRecord runs under the same
    ''' guards as in btnRecord_Click, and the preview goes on only if btnRecord is disabled
    ''' afterwards. Declining, or a record button that is still enabled, ends here. A recorded job
    ''' goes straight to the report.
    ''' </summary>
    Private Sub bmnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click

        'Check for record Mode
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        If btnRecord.Enabled Then
            Try
                'Confirm Preview Record 
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", _
                                   Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

                'Update Cursor
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Cursor = Cursors.WaitCursor

                'Do not open preview if data record fails
                FileRecord()
            Catch

                'Do Nothing

            Finally

                'Restore Cursor
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try

            'Check if record was done
            If btnRecord.Enabled Then Exit Sub
        End If

        Try

            'Declare Report
            Dim rptReport As New crInvProductionSchedule

            'Fill data
            ' If uFillData fails, its exception goes to the catch below.
            Dim dsDataSet As dsInvProductionSchedule = uFillData()

            'Check if anything is returned
            If dsDataSet.Tables(0).Rows.Count = 0 Then
                ' uFillData returns one row per component line, so zero rows means the job has no
                ' component lines or no matching job.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Set report data
            rptReport.SetDataSource(dsDataSet)

            'Set Company name
            Dim prmCoName As New CrystalDecisions.Shared.ParameterValues
            prmCoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            ' CoName, StartDate and EndDate are looked up by name in the report's parameter
            ' fields; the end date comes from the due date picker.
            rptReport.ParameterFields("CoName").CurrentValues = prmCoName

            'Set start date
            Dim prmSTartDate As New CrystalDecisions.Shared.ParameterValues
            prmSTartDate.AddValue(dtpStartDate.Value)
            rptReport.ParameterFields("StartDate").CurrentValues = prmSTartDate

            'Set end date
            Dim prmEndDate As New CrystalDecisions.Shared.ParameterValues
            prmEndDate.AddValue(dtpDueDate.Value)
            rptReport.ParameterFields("EndDate").CurrentValues = prmEndDate

            'Call report viewer
            Dim frmView As frmCrystalViewerCR
            frmView = New frmCrystalViewerCR(rptReport, Nothing)
            frmView.Text = Me.Text
            frmView.cvrReportView.ReportSource = rptReport
            frmView.ShowDialog(Me)

            'Close report
            Try
                ' After the modal viewer closes, the report and viewer are released and a garbage
                ' collection is forced; any error during this cleanup is ignored.
                If rptReport IsNot Nothing Then rptReport.Close()
                frmView.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                'Do Nothing
            End Try
        Catch ex As Exception

            'Show error
            ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

    ''' <summary>
    ''' Returns the report data for the job in lblDocNumber: one row per line in
    ''' tblProductionScheduleDT, with descriptions joined from tblInv, filled into a table named
    ''' tblProductionSchedule. A component's unit cost is SUM(decValue)/SUM(decQty) over its
    ''' tblInvTrackingDT rows, or 0 when either sum is 0 or no rows exist. Required cost is
    ''' component quantity times unit cost. Used quantity scales the component quantity by
    ''' manufactured over required job quantity and stays 0 until the job is completed; variances
    ''' are required minus used.
    ''' </summary>
    Private Function uFillData() As dsInvProductionSchedule

        Try

            'Declare new data set
            Dim dsDataSet As New dsInvProductionSchedule
            'Open database
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Fill data from tables
            Dim cmdMTCDetails As New SqlClient.SqlCommand("SELECT PS.strProdNumber, PS.strPartNumber, " & _
                                                          "INV.strDesc, PS.decReqQty AS intReqQty, " & _
                                                          "PS.strLocName, PS.dteStartDate, " & _
                                                          "PS.dteDueDate, (CASE WHEN PS.blnDisassemble = 0 THEN 'Assemble' ELSE 'Disassemble' END) AS strAssemble, PS.blnCompleted, " & _
                                                          "PS.decManQty AS intManQty, PS.strAsmDocID, " & _
                                                          "PSDT.strPartNumber AS strCompPartNumber, INV2.strDesc AS strCompDesc, " & _
                                                          "PSDT.strLocName AS strCompLocName, " & _
                                                          "ISNULL((SELECT CASE WHEN SUM(ITDT.decValue) = 0 OR SUM(ITDT.decQty) = 0 THEN 0 ELSE SUM(ITDT.decValue) / SUM(ITDT.decQty) END " & _
                                                          "FROM tblInvTrackingDT ITDT " & _
                                                          "WHERE ITDT.strPartNumber = INV2.strPartNumber),0) AS decCompUnitCost, " & _
                                                          "INV2.strSellUnit AS strCompUnit, " & _
                                                          "PSDT.decReqQty AS decCompReqQty, " & _
                                                          "ISNULL((PSDT.decReqQty * (SELECT CASE WHEN SUM(ITDT.decValue) = 0 OR SUM(ITDT.decQty) = 0 THEN 0 ELSE SUM(ITDT.decValue) / SUM(ITDT.decQty) END " & _
                                                          "FROM tblInvTrackingDT ITDT " & _
                                                          "WHERE ITDT.strPartNumber = INV2.strPartNumber)),0) AS decCompReqCost, " & _
                                                          "ISNULL((CASE WHEN PS.blnCompleted = 0 THEN 0 " & _
                                                          "ELSE ((PSDT.decReqQty / PS.decReqQty) * PS.decManQty) " & _
                                                          "END),0) AS decCompUsedQty, " & _
                                                          "ISNULL((CASE WHEN PS.blnCompleted = 0 THEN 0 " & _
                                                          "ELSE ((((SELECT CASE WHEN SUM(ITDT.decValue) = 0 OR SUM(ITDT.decQty) = 0 THEN 0 ELSE SUM(ITDT.decValue) / SUM(ITDT.decQty) END " & _
                                                          "FROM tblInvTrackingDT ITDT " & _
                                                          "WHERE ITDT.strPartNumber = INV2.strPartNumber) * PSDT.decReqQty) / PS.decReqQty) * PS.decManQty) " & _
                                                          "END),0) AS decCompUsedCost, " & _
                                                          "PS.dteCompletedDate, " & _
                                                          "ISNULL((PSDT.decReqQty - (CASE WHEN PS.blnCompleted = 0 THEN 0 " & _
                                                          "ELSE ((PSDT.decReqQty / PS.decReqQty) * PS.decManQty) " & _
                                                          "END)),0) AS decCompVarQty, " & _
                                                          "ISNULL(((PSDT.decReqQty * (SELECT CASE WHEN SUM(ITDT.decValue) = 0 OR SUM(ITDT.decQty) = 0 THEN 0 ELSE SUM(ITDT.decValue) / SUM(ITDT.decQty) END FROM tblInvTrackingDT ITDT " & _
                                                          "WHERE ITDT.strPartNumber = INV2.strPartNumber)) - (CASE WHEN PS.blnCompleted = 0 THEN 0 ELSE ((((SELECT CASE WHEN SUM(ITDT.decValue) = 0 OR SUM(ITDT.decQty) = 0 THEN 0 ELSE SUM(ITDT.decValue) / SUM(ITDT.decQty) END " & _
                                                          "FROM tblInvTrackingDT ITDT " & _
                                                          "WHERE ITDT.strPartNumber = INV2.strPartNumber) * PSDT.decReqQty) / PS.decReqQty) * PS.decManQty) END)),0) AS decCompVarCost " & _
                                                          "FROM tblProductionSchedule PS " & _
                                                          "INNER JOIN tblInv INV ON INV.strPartNumber = PS.strPartNumber " & _
                                                          "INNER JOIN tblProductionScheduleDT PSDT ON PSDT.strProdNumber = PS.strProdNumber " & _
                                                          "INNER JOIN tblInv INV2 ON INV2.strPartNumber = PSDT.strPartNumber " & _
                                                          "WHERE PS.strProdNumber = @SQstrProdNumber", cn)

            cmdMTCDetails.Parameters.AddWithValue("@SQstrProdNumber", lblDocNumber.Text)
            Dim SDAdapter As New SqlClient.SqlDataAdapter(cmdMTCDetails)

            ' Example: tracking value 200 over quantity 50 gives a unit cost of 4. With a
            ' component quantity of 10 for a job of 5 of which 4 were made, used quantity is
            ' 10/5*4 = 8, used cost 32 and required cost 40, so the variance is 2 in quantity and
            ' 8 in cost. An incomplete job reports the full 10 and 40 as variance.
            SDAdapter.Fill(dsDataSet, "tblProductionSchedule")

            If cn.State Then
                cn.Close()
            End If
            ' Any exception closes the connection and is passed on to the caller.
            Return dsDataSet

        Catch ex As System.Exception
            If cn.State Then cn.Close()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Follows the same record-first rule and report setup as bmnuPreview_Click, but sends the
    ''' report straight to the printer instead of a viewer, as one collated copy with zero page
    ''' bounds covering the whole report.
    ''' </summary>
    Private Sub bmnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPrint.Click
        'Check for record Mode
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        If btnRecord.Enabled Then
            Try
                'Confirm Preview Record 
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", _
                                   Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

                'Update Cursor
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Cursor = Cursors.WaitCursor

                'Do not open preview if data record fails
                FileRecord()
            Catch

                'Do Nothing

            Finally

                'Restore Cursor
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try

            'Check if record was done
            If btnRecord.Enabled Then Exit Sub
        End If

        Try

            'Declare Report
            Dim rptReport As New crInvProductionSchedule

            'Fill data
            Dim dsDataSet As dsInvProductionSchedule = uFillData()

            'Check if anything is returned
            If dsDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Set report data
            rptReport.SetDataSource(dsDataSet)

            'Set Company name
            Dim prmCoName As New CrystalDecisions.Shared.ParameterValues
            prmCoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            rptReport.ParameterFields("CoName").CurrentValues = prmCoName

            'Set start date
            Dim prmSTartDate As New CrystalDecisions.Shared.ParameterValues
            prmSTartDate.AddValue(dtpStartDate.Value)
            rptReport.ParameterFields("StartDate").CurrentValues = prmSTartDate

            'Set end date
            Dim prmEndDate As New CrystalDecisions.Shared.ParameterValues
            prmEndDate.AddValue(dtpDueDate.Value)
            rptReport.ParameterFields("EndDate").CurrentValues = prmEndDate

            'Send report to printer
            rptReport.PrintToPrinter(1, True, 0, 0)

        Catch ex As Exception

            'Show error
            ErrorDialog.Show(ex, Me, False)

        End Try
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        btnDelete.PerformClick()
    End Sub

    ''' <summary>
    ''' After confirmation, one transaction updates the linked work order, marks this job cleared
    ''' and calls SyncManufactured with the same transaction, so all three commit or roll back
    ''' together. A cleared job stays in the table, but the previous and next buttons skip it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        'Confirm delete 
        If MessageBox.Show("Are you sure you want to delete this job?", _
                           Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                            Windows.Forms.DialogResult.Yes Then

            'Open SQL Transaction and command
            Dim cmdTransaction As SqlClient.SqlTransaction = Nothing

            Try

                'Open database
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Open transaction
                cmdTransaction = cn.BeginTransaction


                'UPDATE tblInvWorkOrder to cleared. This record will be unhidden and linked to if the record is recreated
                Dim cmdWOUncleared As New SqlClient.SqlCommand("UPDATE tblInvWorkOrder SET bitCleared = CASE WHEN ISNULL((SELECT COUNT(blnCompleted) FROM tblProductionSchedule WHERE strInvWODocID = tblInvWorkOrder.strInvWODocID AND blnCompleted = 0),0) = 0 THEN 1 ELSE 0 END " & _
                                                               "WHERE strInvWODocID IN (SELECT ISNULL(strInvWODocID,'') FROM tblProductionSchedule WHERE strProdNumber = @SQstrDocNumber) " & _
                                                               "AND ISNULL(strInvWODocID,'') <> ''", cn, cmdTransaction)
                ' A linked work order gets bitCleared 1 only when none of its production jobs is
                ' incomplete, otherwise 0. The count ignores bitCleared, so an incomplete job
                ' being deleted still counts and leaves its work order uncleared. Jobs with no
                ' work order reference are skipped.
                cmdWOUncleared.Parameters.AddWithValue("@SQstrDocNumber", Me.lblDocNumber.Text)
                cmdWOUncleared.ExecuteNonQuery()

                'Mark Prodscheds document as cleared
                Dim cmdMarkasCleared As New SqlClient.SqlCommand("UPDATE tblProductionSchedule SET bitCleared = 1 " & _
                                                             "WHERE strProdNumber = @SQstrProdNumber", cn, cmdTransaction)
                ' Delete only sets bitCleared; the row and its component lines remain.
                cmdMarkasCleared.Parameters.AddWithValue("@SQstrProdNumber", Me.lblDocNumber.Text)
                cmdMarkasCleared.ExecuteNonQuery()

                '-------------------------------
                ' Update tblInvManufactured
                '-------------------------------
                Dim oManufacturedSyncPSS As New clInvManufactured()
                ' Runs inside the open transaction, so its changes share the commit or rollback
                ' below.
                oManufacturedSyncPSS.SyncManufactured(cmdTransaction, False, mEnums.PL_AllocationSource.ProductionSchedule, Me.lblDocNumber.Text, Nothing)

                'Commit transaction
                cmdTransaction.Commit()

                'Clear form
                ClearTheform()

                'After completed and success, refresh PSS screen if opened
                If mSysVariables.PL_VPNModeOn Then
                    ' In VPN mode the owning form is cast to frmInvProductionSchedule and
                    ' refreshed; otherwise the main window refreshes every open form.
                    CType(Me.Owner, frmInvProductionSchedule).RefreshForm()
                Else
                    mSystemVariables.MainForm.RefreshAllForms()
                End If

            Catch ex As Exception

                'Rollback transaction
                Try
                    ' Rollback is attempted only when BeginTransaction succeeded; its own errors
                    ' are swallowed so that the original error is the one shown.
                    If Not cmdTransaction Is Nothing Then cmdTransaction.Rollback()
                Catch
                    'Do Nothing
                End Try

                'Show error
                ErrorDialog.Show(ex, Me, False)

            Finally

                'Close database
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try

            End Try

        End If

    End Sub

    ''' <summary>
    ''' The component viewer is available only for a new job that has a part entered.
    ''' </summary>
    Private Sub txtPartNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartNumber.TextChanged
        If txtPartNumber.Text.Length > 0 And _blnNewJob Then
            btnViewComponents.Enabled = True
        Else
            btnViewComponents.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The viewer receives the part and the required quantity currently on the form.
    ''' </summary>
    Private Sub btnViewComponents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewComponents.Click
        'Call Start form
        Dim invPickerForm As New frmInvProductionJobViewComponents(txtPartNumber.Text, nudReqQty.Value)
        invPickerForm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Keeps the code list at the same index as the visible description list, including -1 when
    ''' nothing is selected.
    ''' </summary>
    Private Sub cboWorkCentre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWorkCentre.SelectedIndexChanged
        cboWorkCentreSelected.SelectedIndex = cboWorkCentre.SelectedIndex
    End Sub
End Class
End Namespace
