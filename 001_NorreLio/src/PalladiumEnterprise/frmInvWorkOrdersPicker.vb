' A picker dialog that lists work orders or production jobs from SQL Server for a date range and
' hands the chosen document number back through strPickedDocNumber and the DialogResult. The
' constructor stores the mode and dates, Load shapes the columns and combo boxes for that mode,
' and setting the sort combo then triggers RefreshForm, which queries the shared connection cn and
' fills both lvwDocs and the copy list lvwDocsCopy. DoSearch rebuilds lvwDocs from lvwDocsCopy on
' every keystroke, so the copy must be refilled whenever the query changes. blnFormLoading keeps
' the combo handlers from refreshing while Load is still setting values.
Namespace NorreLio.PalladiumEnterprise
Friend Class frmInvWorkOrdersPicker
    ''' <summary>
    ''' The numeric values double as image indexes: RefreshForm passes InvToFind as the image index
    ''' when adding rows, giving 0 for work orders and 1 for jobs.
    ''' </summary>
    Friend Enum TypeToFind
        WorkOrder = 0
        ProductionJob = 1
    End Enum

    ''' <summary>
    ''' Current list mode, which the Select Case blocks in RefreshForm use to choose the query and
    ''' sort columns; it only changes after construction through cboSelection when
    ''' blnAssemblyLaunched is set.
    ''' </summary>
    Private InvToFind As TypeToFind
    ''' <summary>
    ''' Only used to seed dtpStart and dtpEnd in Load; later queries read the pickers instead.
    ''' </summary>
    Private dtePickerStartDate, dtePickerEndDate As Date
    Private blnAssemblyLaunched As Boolean
    ''' <summary>
    ''' True only between the start of Load and the date assignment, so that SelectedIndex changes
    ''' made there do not run RefreshForm on half-configured controls.
    ''' </summary>
    Private blnFormLoading As Boolean = False
    ''' <summary>
    ''' Holds the text of the first selected row, or "" when nothing is selected, and is kept in
    ''' step by lvwDocs_SelectedIndexChanged.
    ''' </summary>
    Friend strPickedDocNumber As String

    ''' <summary>
    ''' Only stores the arguments after InitializeComponent; they take effect when Load runs.
    ''' </summary>
    Public Sub New(ByVal ToFind As TypeToFind, ByVal dteStartDate As Date, ByVal dteEndDate As Date, Optional ByVal blnAssembly As Boolean = False)
        InitializeComponent()
        Me.InvToFind = ToFind
        Me.dtePickerStartDate = dteStartDate
        Me.dtePickerEndDate = dteEndDate
        Me.blnAssemblyLaunched = blnAssembly
    End Sub

    Private Sub frmInvWorkOrdersPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        blnFormLoading = True
        Dim intCurDpi As Integer = 0

        ' In job mode, columns 4 and 6 are retitled because RefreshForm fills them with the part
        ' number and required quantity instead of the reference and job count.
        If Me.InvToFind = TypeToFind.ProductionJob Then
            Me.lvwDocs.Columns.Item(4).Text = "Item Number"
            Me.lvwDocs.Columns.Item(6).Text = "Required Qty"
            ' Launched this way, the user can switch between jobs and work orders through
            ' cboSelection, and the work-centre filter and New button are hidden.
            If blnAssemblyLaunched = True Then  'Only production jobs..
                Me.btnNew.Visible = False
                Me.tssNew.Visible = False
                Me.lblWorkCentre.Visible = False
                Me.cboWorkCentre.Visible = False
                Me.tssWorkCentre.Visible = False
                ' Item order matters: index 0 maps to ProductionJob and index 1 to WorkOrder in
                ' cboSelection_SelectedIndexChanged.
                Me.cboSelection.Items.Clear()
                Me.cboSelection.Items.Add("Production Jobs")
                Me.cboSelection.Items.Add("Works Order")
                Me.cboSelection.SelectedIndex = 0
            Else
                Me.lblSelection.Visible = False
                Me.cboSelection.Visible = False
                Me.lvwDocs.CheckBoxes = True      'ADD CHECK BOXES

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Both combos get the same two fixed entries first, then one entry per work
                    ' centre in the same order, so an index in cboWorkCentre (description) points
                    ' to the matching code in cboWorkCentreSelected. Index 0 means no filter, 1
                    ' means no work centre, and 2 or more means a specific code.
                    Me.cboWorkCentre.Items.Add("All Work Centres")
                    Me.cboWorkCentreSelected.Items.Add("All Work Centres")
                    Me.cboWorkCentre.Items.Add("No Work Centres")
                    Me.cboWorkCentreSelected.Items.Add("No Work Centres")
                    Dim cmdWCCodes As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strInvWCCode, strDesc FROM tblInvWorkCentre WHERE bitInactive = 0 ORDER BY strInvWCCode", cn)
                    Using datWCCodeReader As SqlClient.SqlDataReader = cmdWCCodes.ExecuteReader
                        Do While datWCCodeReader.Read
                            ' A null description shows as an empty entry but still keeps its slot,
                            ' so the two combos stay aligned.
                            Me.cboWorkCentre.Items.Add(If(datWCCodeReader.IsDBNull(1), "", CType(datWCCodeReader.Item(1), String)))
                            Me.cboWorkCentreSelected.Items.Add(CType(datWCCodeReader.Item(0), String))
                        Loop
                        datWCCodeReader.Close()
                    End Using
                    ' This runs while blnFormLoading is True, so its handler does not sync
                    ' cboWorkCentreSelected; RefreshForm reads cboWorkCentre's index, and 0 adds
                    ' no filter.
                    Me.cboWorkCentre.SelectedIndex = 0

                Catch Excep As Exception
                    ErrorDialog.Show(Excep, Me, False)
                    ' If the work centres cannot be loaded, the dialog closes instead of showing a
                    ' half-filled filter.
                    Me.Close()
                Finally
                    Try
                        ' Closing errors are swallowed so they cannot hide the original exception
                        ' or the result of the load.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try
            End If
            ' These captions follow the index order that the sort Select Case in RefreshForm uses
            ' for jobs.
            Me.cboSort.Items.Clear()
            Me.cboSort.Items.Add("Document")
            Me.cboSort.Items.Add("Date")
            Me.cboSort.Items.Add("Start Date")
            Me.cboSort.Items.Add("Due Date")
            Me.cboSort.Items.Add("Item Number")
            Me.cboSort.Items.Add("Required Qty")
        Else    'Finding a Work order.
            Me.lvwDocs.Columns.Item(0).Width += 20                     'Document Number Width
            Me.lvwDocs.Columns.Item(1).Width += 20                      'Date Width
            Me.lvwDocs.Columns.Item(2).Width += 20                      'Start Date Width
            Me.lvwDocs.Columns.Item(3).Width += 20                     'Due Date Width
            Me.lvwDocs.Columns.Item(4).Width += 45                     'Reference Width
            Me.lvwDocs.Columns.Item(5).Width = 0        'works centre
            Me.lvwDocs.Columns.Item(6).Width += 20                     'Total jobs Width
            Me.btnNew.Visible = False
            Me.tssNew.Visible = False
            Me.tssWorkCentre.Visible = False
            Me.lblWorkCentre.Visible = False
            Me.cboWorkCentre.Visible = False
            ' Set while blnFormLoading is True, so no refresh runs here; RefreshForm adds the
            ' bitCleared = 0 filter to work orders when this index is 0.
            Me.cboSelection.SelectedIndex = 0
        End If

        'set date
        dtpStart.Value = Me.dtePickerStartDate
        dtpEnd.Value = Me.dtePickerEndDate
        blnFormLoading = False

        ' With loading now marked finished, this assignment raises cboSort_SelectedIndexChanged
        ' when it changes the index, and that handler runs the first RefreshForm.
        Me.cboSort.SelectedIndex = 0        ' Sort by Document
        Me.txtSearch.TextBox.Select()                 ' Set the focus on the textbox.

        '' try to handle the Dpi Scale change
        Using gfxDpi As Graphics = Me.CreateGraphics()
            intCurDpi = CInt(gfxDpi.DpiX)
            Dim intCurDpiY As Integer = CInt(gfxDpi.DpiY)
        End Using
        ' Only a horizontal DPI strictly between 100 and 125 rescales fonts: 120 qualifies, while
        ' 96 and 144 do not. The Y value read above does not affect this test.
        If 100 < intCurDpi And 125 > intCurDpi Then
            Dim arrItems As New List(Of String)()
            Dim fntResize As New FontResize()
            fntResize.ChangeFontSize(Me, arrItems)
        End If

    End Sub
    ''' <summary>
    ''' Reached directly or through a double-click/Enter on a row via lvwDocs_ItemActivate; the
    ''' caller reads strPickedDocNumber after an OK result.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'See if any documents were actually selected - if not, don't return anything.
        If Me.lvwDocs.SelectedItems.Count = 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only visible in job mode when not assembly-launched. The list is refreshed afterwards so a
    ''' job created in the modal form can appear.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Dim Temp As New frmInvProductionJob(Date.Now)
        Temp.ShowDialog(Me)
        Me.RefreshForm()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Filters on every keystroke against the rows already loaded into lvwDocsCopy; no database
    ''' query is made.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub cboSort_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboSort.SelectedIndexChanged
        RefreshForm()
    End Sub

    Private Sub cboSelection_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboSelection.SelectedIndexChanged
        ' In assembly-launched mode, switching the type resets the sort captions to match the new
        ' columns. Setting SelectedIndex after Items.Clear raises cboSort's handler, which already
        ' refreshes, and the RefreshForm call below then runs the query again.
        If Not blnFormLoading Then
            If Me.blnAssemblyLaunched Then
                If Me.cboSelection.SelectedIndex = 0 Then
                    'prod jobs
                    Me.InvToFind = TypeToFind.ProductionJob
                    Me.lvwDocs.Columns.Item(4).Text = "Item Number"
                    Me.lvwDocs.Columns.Item(6).Text = "Required Qty"
                    Me.cboSort.Items.Clear()
                    Me.cboSort.Items.Add("Document")
                    Me.cboSort.Items.Add("Date")
                    Me.cboSort.Items.Add("Start Date")
                    Me.cboSort.Items.Add("Due Date")
                    Me.cboSort.Items.Add("Item Number")
                    Me.cboSort.Items.Add("Required Qty")
                    Me.cboSort.SelectedIndex = 0
                Else
                    'works order
                    Me.InvToFind = TypeToFind.WorkOrder
                    Me.lvwDocs.Columns.Item(4).Text = "Reference"
                    Me.lvwDocs.Columns.Item(6).Text = "Total Jobs"
                    Me.cboSort.Items.Clear()
                    Me.cboSort.Items.Add("Document")
                    Me.cboSort.Items.Add("Date")
                    Me.cboSort.Items.Add("Start Date")
                    Me.cboSort.Items.Add("Due Date")
                    Me.cboSort.Items.Add("Reference")
                    Me.cboSort.Items.Add("Total Jobs")
                    Me.cboSort.SelectedIndex = 0
                End If
            End If
            RefreshForm()
        End If
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' Only this button checks the date order; the combo-driven refreshes query whatever the
        ' pickers hold.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            RefreshForm()
        End If

    End Sub

    Private Sub cboWorkCentre_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboWorkCentre.SelectedIndexChanged
        If Not blnFormLoading Then
            ' Copies the index across so cboWorkCentreSelected.Text yields the work-centre code
            ' that RefreshForm binds to @SQInvWCCode.
            Me.cboWorkCentreSelected.SelectedIndex = Me.cboWorkCentre.SelectedIndex
            RefreshForm()
        End If
    End Sub

    Private Sub lvwDocs_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDocs.ItemActivate
        ' Activating a row acts like pressing OK, which returns Cancel if the activation left
        ' nothing selected.
        Me.OK_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Only the first selected row is used, even if several are selected.
    ''' </summary>
    Private Sub lvwDocs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDocs.SelectedIndexChanged
        If Me.lvwDocs.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Me.strPickedDocNumber = ""
        Else
            Me.strPickedDocNumber = Me.lvwDocs.SelectedItems.Item(0).Text
            Me.OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from the database for the current mode, dates, work-centre choice and
    ''' sort. BeginUpdate on both lists is matched by EndUpdate in Finally, so a failed query still
    ''' leaves the lists repainting.
    ''' </summary>
    Private Sub RefreshForm()
        Dim strSQL As String = ""

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            Me.lvwDocs.BeginUpdate()
            Me.lvwDocs.Items.Clear()
            Me.lvwDocsCopy.BeginUpdate()
            Me.lvwDocsCopy.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn
            Select Case Me.InvToFind
                Case TypeToFind.WorkOrder
                    ' Work orders are filtered on journal date only. The job count comes from a
                    ' correlated subquery, and the empty seventh column keeps the same column
                    ' layout as the job query so the fill loop below can read the same positions.
                    strSQL = "SELECT strInvWODocID, dteJournalDate, dteStartDate, dteDueDate, strReference, ISNULL((SELECT COUNT(tblProductionSchedule.strProdNumber) FROM tblProductionSchedule WHERE tblProductionSchedule.strInvWODocID = tblInvWorkOrder.strInvWODocID),0) AS intJobCount, '' FROM tblInvWorkOrder WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    ' With cboSelection at index 0, or in assembly-launched mode, only uncleared
                    ' work orders are listed.
                    If cboSelection.SelectedIndex = 0 Or blnAssemblyLaunched Then
                        strSQL &= " AND bitCleared = 0"
                    ElseIf Me.cboWorkCentre.SelectedIndex = 1 Then
                        'No Work Centers.
                        strSQL &= " AND ISNULL(tblInvWorkCentre.strInvWCCode,'') = ''"
                    ElseIf Me.cboWorkCentre.SelectedIndex > 1 Then
                        'WC code.
                        strSQL &= " AND tblInvWorkCentre.strInvWCCode = @SQInvWCCode"
                        cmd.Parameters.AddWithValue("@SQInvWCCode", Me.cboWorkCentreSelected.Text)
                    End If
                Case TypeToFind.ProductionJob
                    If Me.blnAssemblyLaunched Then  'Can disassemble if wished for parts that have already being added (assembled) to inventory.
                        ' Jobs must start on or after the start date and be due by the end date,
                        ' so a job whose span runs past either end of the range is left out.
                        strSQL = "SELECT strProdNumber, dteSystemDate, dteStartDate, dteDueDate, strPartNumber, decReqQty, ISNULL(tblInvWorkCentre.strDesc,'') FROM tblProductionSchedule LEFT JOIN tblInvWorkCentre ON tblProductionSchedule.strInvWCCode = tblInvWorkCentre.strInvWCCode WHERE (dteStartDate >= @SQStart AND dteDueDate <= @SQEnd) AND bitCleared = 0 AND blnCompleted = 0 AND blnDisassemble = 0"
                    Else
                        'just open ones
                        strSQL = "SELECT strProdNumber, dteSystemDate, dteStartDate, dteDueDate, strPartNumber, decReqQty, ISNULL(tblInvWorkCentre.strDesc,'') FROM tblProductionSchedule LEFT JOIN tblInvWorkCentre ON tblProductionSchedule.strInvWCCode = tblInvWorkCentre.strInvWCCode WHERE (dteStartDate >= @SQStart AND dteDueDate <= @SQEnd) AND bitCleared = 0 AND blnCompleted = 0 AND blnDisassemble = 0 AND ISNULL(strInvWODocID,'') = ''"
                    End If
                    If Me.cboWorkCentre.SelectedIndex = 1 Then
                        'No Work Centers.
                        strSQL &= " AND ISNULL(tblInvWorkCentre.strInvWCCode,'') = ''"
                    ElseIf Me.cboWorkCentre.SelectedIndex > 1 Then
                        'WC code.
                        strSQL &= " AND tblInvWorkCentre.strInvWCCode = @SQInvWCCode"
                        cmd.Parameters.AddWithValue("@SQInvWCCode", Me.cboWorkCentreSelected.Text)
                    End If
            End Select
            ' The end is sent as the last second of the day so that rows stamped during the chosen
            ' end day are included; for example, picking the same day in both pickers covers that
            ' day from midnight up to its last whole second.
            cmd.Parameters.AddWithValue("@SQStart", Me.dtpStart.Value.ToString("yyyy-MM-dd 00:00:00"))
            cmd.Parameters.AddWithValue("@SQEnd", Me.dtpEnd.Value.ToString("yyyy-MM-dd 23:59:59"))

            ' Every sort is descending. Indexes 2 and 3 use columns common to both tables, while
            ' the others pick the column for the current mode, matching the combo captions set in
            ' Load and cboSelection_SelectedIndexChanged.
            Select Case Me.cboSort.SelectedIndex
                Case 0      'Document number
                    Select Case Me.InvToFind
                        Case TypeToFind.WorkOrder
                            strSQL &= " ORDER BY strInvWODocID DESC"
                        Case TypeToFind.ProductionJob
                            strSQL &= " ORDER BY strProdNumber DESC"
                    End Select
                Case 1      'Date
                    Select Case Me.InvToFind
                        Case TypeToFind.WorkOrder
                            strSQL &= " ORDER BY dteJournalDate DESC"
                        Case TypeToFind.ProductionJob
                            strSQL &= " ORDER BY dteSystemDate DESC"
                    End Select
                Case 2
                    strSQL &= " ORDER BY dteStartDate DESC"
                Case 3      'Due Date
                    strSQL &= " ORDER BY dteDueDate DESC"
                Case 4      'Part Name or Reference
                    Select Case Me.InvToFind
                        Case TypeToFind.WorkOrder
                            strSQL &= " ORDER BY strReference DESC"
                        Case TypeToFind.ProductionJob
                            strSQL &= " ORDER BY strPartNumber DESC"
                    End Select
                Case 5      'Total Jobs or Qty
                    Select Case Me.InvToFind
                        Case TypeToFind.WorkOrder
                            strSQL &= " ORDER BY intJobCount DESC"
                        Case TypeToFind.ProductionJob
                            strSQL &= " ORDER BY decReqQty DESC"
                    End Select
            End Select
            cmd.CommandText = strSQL
            Using datDocs As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While datDocs.Read
                    ' Reader column 6 (work centre) is added before column 5 (count or quantity),
                    ' so list column 5 is the work centre and list column 6 is the number. Column
                    ' 5 is the one Load hides in work-order mode.
                    Dim lviDoc As ListViewItem = Me.lvwDocs.Items.Add(CType(datDocs.Item(0), String), Me.InvToFind)
                    lviDoc.SubItems.Add(Format(CType(datDocs.Item(1), DateTime), "SHORT DATE"))     ' Date Created
                    lviDoc.SubItems.Add(Format(CType(datDocs.Item(2), DateTime), "SHORT DATE"))     ' Start Date
                    lviDoc.SubItems.Add(Format(CType(datDocs.Item(3), DateTime), "SHORT DATE"))     ' Due Date
                    lviDoc.SubItems.Add(CType(datDocs.Item(4), String)) ' Reference
                    lviDoc.SubItems.Add(CType(datDocs.Item(6), String))     ' Work centre
                    ' The value goes through Decimal so both an integer job count and a decimal
                    ' quantity come out as plain text.
                    lviDoc.SubItems.Add(CStr(CType(datDocs.Item(5), Decimal)))     ' Total Jobs

                    If Me.InvToFind = TypeToFind.WorkOrder Then
                        lviDoc.ImageIndex = 0
                    Else
                        lviDoc.ImageIndex = 1
                    End If

                    ' The same row is stored in lvwDocsCopy, which DoSearch uses as the full
                    ' unfiltered set to rebuild lvwDocs from.
                    Dim lviDoc2 As ListViewItem = Me.lvwDocsCopy.Items.Add(CType(datDocs.Item(0), String), Me.InvToFind)
                    lviDoc2.SubItems.Add(Format(CType(datDocs.Item(1), DateTime), "SHORT DATE"))     ' Date Created
                    lviDoc2.SubItems.Add(Format(CType(datDocs.Item(2), DateTime), "SHORT DATE"))     ' Start Date
                    lviDoc2.SubItems.Add(Format(CType(datDocs.Item(3), DateTime), "SHORT DATE"))     ' Due Date
                    lviDoc2.SubItems.Add(CType(datDocs.Item(4), String)) ' Reference
                    lviDoc2.SubItems.Add(CType(datDocs.Item(6), String))     ' Work centre
                    lviDoc2.SubItems.Add(CStr(CType(datDocs.Item(5), Decimal)))     ' Total Jobs
                    If Me.InvToFind = TypeToFind.WorkOrder Then
                        lviDoc2.ImageIndex = 0
                    Else
                        lviDoc2.ImageIndex = 1
                    End If
                Loop
                datDocs.Close()
            End Using
            Me.OK_Button.Visible = True
            ' OK is disabled here and only re-enabled by lvwDocs_SelectedIndexChanged, which the
            ' first-row selection below triggers when any rows came back.
            Me.OK_Button.Enabled = False
            If Me.lvwDocs.Items.Count > 0 Then Me.lvwDocs.Items.Item(0).Selected = True

        Catch Excep As Exception
            ' After a failed query OK stays hidden until a later refresh succeeds.
            Me.OK_Button.Visible = False
            ErrorDialog.Show(Excep, Me, False)
        Finally
            Me.lvwDocs.EndUpdate()
            Me.lvwDocsCopy.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lvwDocs from lvwDocsCopy, keeping rows where the search text appears anywhere in
    ''' any of the seven columns. An empty search restores every loaded row.
    ''' </summary>
    Private Sub DoSearch()

        Dim lviDoc As ListViewItem
        Dim blnFound As Boolean = False
        Dim strSearch As String = ""

        strSearch = Me.txtSearch.Text
        Dim lvwTempList As ListView = Nothing        ' Select which list to search based on 

        lvwTempList = Me.lvwDocsCopy

        Me.lvwDocs.BeginUpdate()
        Me.lvwDocs.Items.Clear()

        Try
            For lngCounter As Integer = 0 To lvwTempList.Items.Count - 1
                blnFound = False
                lviDoc = lvwTempList.Items.Item(lngCounter)

                If Len(strSearch) = 0 Then                                  '' If no search search criteria entered...then return all documents....
                    blnFound = True
                Else                                                        '' User enterd Search criteria...so Lets do the searching
                    ' InStr with CompareMethod.Text is a case-insensitive substring test; dates
                    ' are matched against their displayed short-date text, not as date values.
                    If InStr(lviDoc.Text, strSearch, CompareMethod.Text) > 0 Then blnFound = True      '' Search the doc number.....
                    If InStr(lviDoc.SubItems.Item(1).Text, strSearch, CompareMethod.Text) > 0 Then blnFound = True      '' Search the doc date.....
                    If InStr(lviDoc.SubItems.Item(2).Text, strSearch, CompareMethod.Text) > 0 Then blnFound = True      '' Search the StartDate date.....
                    If InStr(lviDoc.SubItems.Item(3).Text, strSearch, CompareMethod.Text) > 0 Then blnFound = True      '' Search the Due date.....
                    If InStr(lviDoc.SubItems.Item(4).Text, strSearch, CompareMethod.Text) > 0 Then blnFound = True      '' Search the Reference.....
                    If InStr(lviDoc.SubItems.Item(5).Text, strSearch, CompareMethod.Text) > 0 Then blnFound = True      '' Search the Work centre.....
                    If InStr(lviDoc.SubItems.Item(6).Text, strSearch, CompareMethod.Text) > 0 Then blnFound = True      '' Search the Total Jobs.....

                End If
                If blnFound Then               'show it.
                    ' Rows are rebuilt as new items with only text and image index copied, so the
                    ' checkbox state shown in job mode starts unchecked after each search.
                    Dim lviItem As ListViewItem = Me.lvwDocs.Items.Add(lviDoc.Text)
                    lviItem.SubItems.Add(lviDoc.SubItems.Item(1).Text)
                    lviItem.SubItems.Add(lviDoc.SubItems.Item(2).Text)
                    lviItem.SubItems.Add(lviDoc.SubItems.Item(3).Text)
                    lviItem.SubItems.Add(lviDoc.SubItems.Item(4).Text)
                    lviItem.SubItems.Add(lviDoc.SubItems.Item(5).Text)
                    lviItem.SubItems.Add(lviDoc.SubItems.Item(6).Text)
                    lviItem.ImageIndex = lviDoc.ImageIndex
                End If

            Next
        Catch Excep As Exception
        Finally
            ' Any exception in the loop is swallowed, and whatever rows were added so far are
            ' kept. Selecting the first row here updates strPickedDocNumber and the OK button
            ' through the selection handler.
            If Me.lvwDocs.Items.Count > 0 Then Me.lvwDocs.Items.Item(0).Selected = True
            Me.lvwDocs.EndUpdate()
        End Try
    End Sub
End Class
End Namespace
