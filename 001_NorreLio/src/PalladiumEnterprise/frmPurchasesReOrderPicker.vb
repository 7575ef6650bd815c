' Lets the user pick one reorder document, or check several, from tblReOrderDoc rows dated between
' two picker dates, and returns with DialogResult OK and the chosen document id in
' strPickedDocNumber. Load fills the location and department lists and shapes the columns for
' filter and multiple-selection modes, and then setting the sort index triggers the first
' RefreshForm. RefreshForm queries the database and fills two list views with the same rows:
' lvwPurchDocsCopy keeps every fetched row, while lvwPurchDocs shows only the rows that DoSearch
' keeps for the current search text. blnFormLoading stops combo change events from querying before
' Load ends, and each database method opens cn itself and closes it in its Finally block.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Friend Class frmPurchasesReOrderPicker

    ''' <summary>
    ''' Holds the date passed to the constructor until Load copies it into dtpStart; the end date
    ''' below is handled the same way for dtpEnd.
    ''' </summary>
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date
    ''' <summary>
    ''' Result for the caller: the document id from the second column of the picked row, set by the
    ''' selection handler in single mode or by OK_Button_Click when exactly one row is checked.
    ''' </summary>
    Friend strPickedDocNumber As String
    Private blnBookmarks As Boolean = False
    Private strFirstSelectedVendor As String = ""
    Private decFirstSelectedDiscPerc As Decimal = 0
    ''' <summary>
    ''' When True the list shows checkboxes and keeps the discount column, and the checkbox handlers
    ''' enable OK; when False one selected row is the pick.
    ''' </summary>
    Private blnAllowMultiple As Boolean = False
    Private blnIsConverting As Boolean = False

    ''' <summary>
    ''' Switches on the location and department filter: a wider form, two extra list columns, a
    ''' larger query and settings saved on close.
    ''' </summary>
    Private blnIsFilter As Boolean = False
    Private blnCriteriaWorkflow As Boolean = False
    ''' <summary>
    ''' True only while Load runs, so that the SelectedIndexChanged events raised by filling and
    ''' preselecting the combos do not run RefreshForm against a half-built form.
    ''' </summary>
    Private blnFormLoading As Boolean = False

    Public Sub New(ByVal dteStartDate As Date, ByVal dteEndDate As Date)

        InitializeComponent()

        'Set the default start and end dates
        dtePickerStartDate = dteStartDate
        dtePickerEndDate = dteEndDate

    End Sub


    ''' <summary>
    ''' Saves the combo texts only in filter mode; Load looks them up again with FindStringExact the
    ''' next time the form opens.
    ''' </summary>
    Private Sub frmPurchasesDocPicker_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If blnIsFilter = True Then
            mSysVariables.PL_UserSettings.GRVLoc = cboLocation.Text
            mSysVariables.PL_UserSettings.GRVDept = cboDepartment.Text
        End If

    End Sub

    ''' <summary>
    ''' Builds the filter lists and column layout; the document list itself is first filled by the
    ''' sort index set after the Try block, once blnFormLoading is False again.
    ''' </summary>
    Private Sub frmAcctPicker_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            blnFormLoading = True
            'Make sure we have a proper connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Add location list
            cboLocation.Items.Add("<<ALL Locations>>")
            ' Column 1 counts the security rows for each location, and column 2 is the current
            ' user's own security row or an empty string; the left join keeps locations that have
            ' no security rows at all.
            Dim cmdLocs As New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", cn)
            cmdLocs.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            Using dtrLocs As SqlClient.SqlDataReader = cmdLocs.ExecuteReader
                While dtrLocs.Read
                    ' A location shows when it has no security rows, or when one of its rows
                    ' belongs to this user. For example, a location with 2 security rows, neither
                    ' for this user, gives 2 and an empty string and is left out.
                    If CInt(dtrLocs.Item(1)) = 0 Or (CInt(dtrLocs.Item(1)) > 0 And CStr(dtrLocs.Item(2)) <> "") Then
                        cboLocation.Items.Add(CStr(dtrLocs.Item(0)))
                    End If
                End While
                dtrLocs.Close()
            End Using

            'Add Department list
            cboDepartment.Items.Add("<<ALL Departments>>")
            ' With departments off, the combo is hidden but still gets its ALL entry, so its
            ' SelectedIndex becomes 0 and RefreshForm adds no department condition.
            If mSystemVariables.PL_DepartmentsEnabled = True Then
                Dim cmdDepts As New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn)
                Using dtrDepts As SqlClient.SqlDataReader = cmdDepts.ExecuteReader
                    While dtrDepts.Read
                        ' Entries read as the department number, a space, then the description.
                        ' RefreshForm reads the number back from the text before the first space.
                        cboDepartment.Items.Add(CStr(dtrDepts.Item(0)) & " " & CStr(dtrDepts.Item(1)))
                    End While
                    dtrDepts.Close()
                End Using
            Else
                cboDepartment.Visible = False
            End If

            'Enlarge the form if filter is active
            If blnIsFilter = True Then
                ' A saved text that is no longer in the list gives index -1, which the checks
                ' after the column setup turn back into 0, the ALL entry.
                Me.Size = New System.Drawing.Size(965, Me.Size.Height)
                cboLocation.SelectedIndex = cboLocation.FindStringExact(mSysVariables.PL_UserSettings.GRVLoc)
                cboDepartment.SelectedIndex = cboDepartment.FindStringExact(mSysVariables.PL_UserSettings.GRVDept)
            Else
                ' Outside filter mode the location and department columns come out of both lists,
                ' matching the rows RefreshForm builds without those two sub-items.
                tsFilter.Visible = False
                Me.lvwPurchDocs.Columns.Remove(chLocation)
                Me.lvwPurchDocs.Columns.Remove(chDepartment)
                Me.lvwPurchDocsCopy.Columns.Remove(chLocationCopy)
                Me.lvwPurchDocsCopy.Columns.Remove(chDepartmentCopy)
                Me.Size = New System.Drawing.Size(790, Me.Size.Height)
            End If

            tslVend.Text = mSystemVariables.PL_NameVendors & ":"

            dtpStart.Value = dtePickerStartDate
            dtpEnd.Value = dtePickerEndDate

            'Show quote options
            lblShowQuotes.Visible = True
            tssShowQuotes.Visible = True
            cboShowQuotes.Visible = True
            ' The list is left empty here, so its SelectedIndex stays -1; RefreshForm limits the
            ' query to uncleared documents only when that index is 0.
            cboShowQuotes.Items.Clear()

            ' Columns are removed from both views together so that lvwPurchDocs and its copy keep
            ' the same layout for DoSearch to copy between.
            If Not blnAllowMultiple Then
                Me.lvwPurchDocs.Columns.Remove(Me.chDiscPerc)
                Me.lvwPurchDocsCopy.Columns.Remove(Me.chDiscPercCopy)
            Else

                Me.lvwPurchDocs.Columns.Item(1).Width = 120
                Me.lvwPurchDocs.Columns.Item(3).Width = 120
                Me.lvwPurchDocs.Columns.Item(4).Width = 120

            End If

            ' Checkbox mode moves the picking logic from the SelectedIndexChanged handler to the
            ' ItemChecked handler.
            Me.lvwPurchDocs.CheckBoxes = blnAllowMultiple

            'If No Item Is Selected Then Select The First Item..
            If cboLocation.SelectedIndex = -1 Then cboLocation.SelectedIndex = 0
            ' Each of these assignments raises SelectedIndexChanged, but RefreshForm returns at
            ' once because blnFormLoading is still True.
            If cboDepartment.SelectedIndex = -1 Then cboDepartment.SelectedIndex = 0

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Reset in Finally so that a failed load still allows later refreshes; the connection
            ' is then closed again, and any error while closing it is ignored.
            blnFormLoading = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

        ' When this changes the index it raises cboSort_SelectedIndexChanged, which runs the first
        ' RefreshForm; the query's order is fixed to document id descending whatever sort is
        ' chosen.
        Me.cboSort.SelectedIndex = 3
        Me.txtSearch.TextBox.Select()
    End Sub

    ''' <summary>
    ''' Any change to the sort, quotes, location or department combo rebuilds the list from the
    ''' database.
    ''' </summary>
    Private Sub cboSort_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged, cboShowQuotes.SelectedIndexChanged, cboLocation.SelectedIndexChanged, cboDepartment.SelectedIndexChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Queries tblReOrderDoc for the picker date range and fills both list views, then resets the
    ''' OK button; DoSearch later narrows lvwPurchDocs using the copy filled here.
    ''' </summary>
    Private Sub RefreshForm()

        'Make sure the form has completely loaded
        If blnFormLoading Then Exit Sub

        Try
            'Make sure we have a proper connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Clear the listview
            Me.lvwPurchDocs.BeginUpdate()
            Me.lvwPurchDocs.Items.Clear()

            Me.lvwPurchDocsCopy.BeginUpdate()
            Me.lvwPurchDocsCopy.Items.Clear()

            'build query using whatever criteria we need
            Dim cmdCriteria As New SqlClient.SqlCommand
            cmdCriteria.Connection = cn

            Dim strSQL As String = ""
            ' The filter query returns three extra columns: 7 is the location text, 8 is the
            ' department text, and 9 is a match flag that the read loop uses to drop rows for
            ' other locations.
            If blnIsFilter = True Then

                If cboShowQuotes.SelectedIndex = 0 Then

                    ' Location is '<MULTIPLE>' when the detail lines span more than one distinct
                    ' location. For example, lines at A, A and B make two groups. With one group
                    ' it is that location, and with no lines it is an empty string.
                    strSQL = "SELECT   " & _
                  "tblReOrderDoc.dteJournalDate, " & _
                  "tblReOrderDoc. strOrdDocId, " & _
                  "tblReOrderDoc.strReference, " & _
                  "tblReOrderDoc.decTotal, " & _
                  "tblReOrderDoc.bitIsForeign, " & _
                  "tblReOrderDoc.decTotalF, " & _
                  "tblReOrderDoc.strCurrency, " & _
                  "CASE WHEN (SELECT COUNT(Z.strLocation) " & _
                  "FROM (SELECT strLocation " & _
                  "FROM tblReOrderDocDT " & _
                  "WHERE ( strOrdDocId = tblReOrderDoc. strOrdDocId) " & _
                  "GROUP BY strLocation) Z) > 1 " & _
                  "THEN '<MULTIPLE>' " & _
                  "ELSE ISNULL((SELECT strLocation FROM tblReOrderDocDT " & _
                  "WHERE ( strOrdDocId = tblReOrderDoc. strOrdDocId) " & _
                  "GROUP BY strLocation),'') " & _
                  "END AS Location, " & _
                  "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc " & _
                  "FROM tblDepartments " & _
                  "WHERE (intDept = tblReOrderDoc.intDept)),'') " & _
                  "AS Department, " & _
                  "CASE WHEN @SQLocation = '%%' THEN 1 ELSE " & _
                  "ISNULL((SELECT COUNT(strLocation) FROM tblReOrderDocDT " & _
                  "WHERE ( strOrdDocId = tblReOrderDoc. strOrdDocId) " & _
                  "AND (strLocation = @SQLocation) " & _
                  "GROUP BY strLocation),0) " & _
                  "END " & _
                  "FROM tblReOrderDoc   WHERE (tblReOrderDoc.bitCleared = 0) " & _
                  " AND (tblReOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                Else

                    ' Same as the query above without the bitCleared = 0 condition, so cleared
                    ' documents are listed as well.
                    strSQL = "SELECT   " & _
                  "tblReOrderDoc.dteJournalDate, " & _
                  "tblReOrderDoc. strOrdDocId, " & _
                  "tblReOrderDoc.strReference, " & _
                  "tblReOrderDoc.decTotal, " & _
                  "tblReOrderDoc.bitIsForeign, " & _
                  "tblReOrderDoc.decTotalF, " & _
                  "tblReOrderDoc.strCurrency, " & _
                  "CASE WHEN (SELECT COUNT(Z.strLocation) " & _
                  "FROM (SELECT strLocation " & _
                  "FROM tblReOrderDocDT " & _
                  "WHERE ( strOrdDocId = tblReOrderDoc. strOrdDocId) " & _
                  "GROUP BY strLocation) Z) > 1 " & _
                  "THEN '<MULTIPLE>' " & _
                  "ELSE ISNULL((SELECT strLocation FROM tblReOrderDocDT " & _
                  "WHERE ( strOrdDocId = tblReOrderDoc. strOrdDocId) " & _
                  "GROUP BY strLocation),'') " & _
                  "END AS Location, " & _
                  "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc " & _
                  "FROM tblDepartments " & _
                  "WHERE (intDept = tblReOrderDoc.intDept)),'') " & _
                  "AS Department, " & _
                  "CASE WHEN @SQLocation = '%%' THEN 1 ELSE " & _
                  "ISNULL((SELECT COUNT(strLocation) FROM tblReOrderDocDT " & _
                  "WHERE ( strOrdDocId = tblReOrderDoc. strOrdDocId) " & _
                  "AND (strLocation = @SQLocation) " & _
                  "GROUP BY strLocation),0) " & _
                  "END " & _
                  "FROM tblReOrderDoc   WHERE " & _
                  " (tblReOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                End If

                ' Index 0 is the ALL entry, so the marker '%%' is sent; the query's CASE tests it
                ' with equality, not LIKE, and then returns a match flag of 1 for every row.
                If cboLocation.SelectedIndex > 0 Then
                    cmdCriteria.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
                Else
                    cmdCriteria.Parameters.AddWithValue("@SQLocation", "%%")
                End If
                ' Added after the WHERE clause is complete and before ORDER BY is appended below;
                ' the number is the text before the first space, so "3 Stores" gives 3.
                If cboDepartment.SelectedIndex > 0 Then
                    strSQL &= " AND tblReOrderDoc.intDept = @SQDept"
                    cmdCriteria.Parameters.AddWithValue("@SQDept", CInt(Split(cboDepartment.Text, " ")(0)))
                End If

            Else

                ' Without the filter only columns 0 to 6 are selected, so the read loop must not
                ' touch items 7 to 9 in this mode.
                If cboShowQuotes.SelectedIndex = 0 Then
                    strSQL = "SELECT   " & _
                         "tblReOrderDoc.dteJournalDate, " & _
                         "tblReOrderDoc. strOrdDocId, " & _
                         "tblReOrderDoc.strReference, " & _
                         "tblReOrderDoc.decTotal, " & _
                         "tblReOrderDoc.bitIsForeign, " & _
                         "tblReOrderDoc.decTotalF, " & _
                         "tblReOrderDoc.strCurrency " & _
                         "FROM tblReOrderDoc   " & _
                         "WHERE (tblReOrderDoc.bitCleared = 0) AND (tblReOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                Else
                    strSQL = "SELECT   " & _
                             "tblReOrderDoc.dteJournalDate, " & _
                             "tblReOrderDoc. strOrdDocId, " & _
                             "tblReOrderDoc.strReference, " & _
                             "tblReOrderDoc.decTotal, " & _
                             "tblReOrderDoc.bitIsForeign, " & _
                             "tblReOrderDoc.decTotalF, " & _
                             "tblReOrderDoc.strCurrency " & _
                             "FROM tblReOrderDoc   " & _
                             "WHERE (tblReOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                End If

            End If

            cmdCriteria.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            cmdCriteria.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

            ' Appended last so that it follows any department condition added above.
            strSQL &= " ORDER BY  strOrdDocId DESC"
            cmdCriteria.CommandText = strSQL

            'Separate lists for abstract filtering using search txtBox
            Dim LstItemX As System.Windows.Forms.ListViewItem

            Using dtrCriteria As SqlClient.SqlDataReader = cmdCriteria.ExecuteReader
                While dtrCriteria.Read
                    ' A flag of 0 means the document has no detail line at the chosen location, so
                    ' the row is skipped in both lists.
                    If blnIsFilter = True AndAlso CInt(dtrCriteria.Item(9)) = 0 Then Continue While
                    With lvwPurchDocs
                        ' Sub-item layout: text is the short date, 1 is the id, 2 is the
                        ' reference, 3 is the raw total, then location and department in filter
                        ' mode, then the total formatted in the document's currency.
                        LstItemX = .Items.Add(Format(CDate(dtrCriteria.Item(0)), "SHORT DATE"))
                        LstItemX.SubItems.Add(CStr(dtrCriteria.Item(1)))
                        LstItemX.SubItems.Add(CStr(dtrCriteria.Item(2)))
                        LstItemX.SubItems.Add(CStr(dtrCriteria.Item(3)))
                        If blnIsFilter = True Then
                            LstItemX.SubItems.Add(CStr(dtrCriteria.Item(7)))
                            LstItemX.SubItems.Add(CStr(dtrCriteria.Item(8)))
                        End If
                        ' Column 4 is the foreign flag: the local total (3) is formatted for
                        ' non-foreign documents and the foreign total (5) for others, both with
                        ' the currency code from column 6.
                        If CBool(dtrCriteria.Item(4)) = False Then
                            LstItemX.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(dtrCriteria.Item(3)), CStr(dtrCriteria.Item(6))))
                        Else
                            LstItemX.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(dtrCriteria.Item(5)), CStr(dtrCriteria.Item(6))))
                        End If
                    End With
                    ' Gets the same row so that DoSearch can rebuild the visible list from the
                    ' full set without another query.
                    With lvwPurchDocsCopy
                        LstItemX = .Items.Add(Format(CDate(dtrCriteria.Item(0)), "SHORT DATE"))
                        LstItemX.SubItems.Add(CStr(dtrCriteria.Item(1)))
                        LstItemX.SubItems.Add(CStr(dtrCriteria.Item(2)))
                        LstItemX.SubItems.Add(CStr(dtrCriteria.Item(3)))
                        If blnIsFilter = True Then
                            LstItemX.SubItems.Add(CStr(dtrCriteria.Item(7)))
                            LstItemX.SubItems.Add(CStr(dtrCriteria.Item(8)))
                        End If

                        If CBool(dtrCriteria.Item(4)) = False Then
                            LstItemX.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(dtrCriteria.Item(3)), CStr(dtrCriteria.Item(6))))
                        Else
                            LstItemX.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CDec(dtrCriteria.Item(5)), CStr(dtrCriteria.Item(6))))
                        End If

                    End With
                End While
                dtrCriteria.Close()
            End Using

            ' OK stays disabled until a selection exists; in single mode, selecting the first row
            ' below raises SelectedIndexChanged, which records the id and enables OK.
            OK_Button.Visible = True
            Me.OK_Button.Enabled = False
            If Me.lvwPurchDocs.Items.Count > 0 And blnAllowMultiple = False Then Me.lvwPurchDocs.Items.Item(0).Selected = True

        Catch ex As Exception
            ' The button stays hidden until a later refresh succeeds, so until then the dialog
            ' can only be cancelled.
            OK_Button.Visible = False
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwPurchDocs.EndUpdate()
            Me.lvwPurchDocsCopy.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    Private Sub cmdRefresh_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        'Make sure start date is before end date
        If Me.dtpStart.Value > Me.dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        RefreshForm()
    End Sub

    ''' <summary>
    ''' In single mode with nothing selected, OK behaves like Cancel; otherwise it closes with OK
    ''' and strPickedDocNumber as left by the handlers.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        'If Not in multiple mode...
        If blnAllowMultiple = False Then
            If Me.lvwPurchDocs.SelectedItems.Count = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
        Else
            ' With two or more rows checked, strPickedDocNumber is not changed here and keeps
            ' whatever value it last held.
            If Me.lvwPurchDocs.CheckedItems.Count = 1 Then
                strPickedDocNumber = Me.lvwPurchDocs.CheckedItems(0).SubItems(1).Text
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking or pressing Enter on a row acts as OK; PerformClick raises the click only
    ''' while the button can be selected.
    ''' </summary>
    Private Sub lvwPurchDocs_ItemActivate(ByVal Sender As Object, ByVal e As System.EventArgs) Handles lvwPurchDocs.ItemActivate
        OK_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' An empty selection always clears the pick and disables OK; a new selection only records the
    ''' id in single mode, because checkbox mode handles OK in ItemChecked.
    ''' </summary>
    Private Sub lvwPurchDocs_SelectedIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles lvwPurchDocs.SelectedIndexChanged
        If Me.lvwPurchDocs.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedDocNumber = ""
        Else
            If blnAllowMultiple = False Then
                strPickedDocNumber = Me.lvwPurchDocs.SelectedItems(0).SubItems(1).Text
                OK_Button.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwPurchDocs from lvwPurchDocsCopy, keeping each row where any checked column
    ''' contains the search text, case-insensitive, and then selects the first kept row.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")

        Dim blnFound As Boolean = False

        ' Empty search text shows every row from the copy again.

        Dim strToSearch As String = ""
        ' Both callers pass nothing, so the text box contents are used.
        If Len(SearchText) > 0 Then
            strToSearch = SearchText
        Else
            strToSearch = Me.txtSearch.Text
        End If

        Dim MyTempList As System.Windows.Forms.ListView = Nothing
        MyTempList = lvwPurchDocsCopy

        'Clear the listview
        Me.lvwPurchDocs.BeginUpdate()
        Me.lvwPurchDocs.Items.Clear()

        Try
            ' Copying from lvwPurchDocsCopy, not from the visible list, lets a shorter search text
            ' bring back rows that a longer one had hidden.
            For ctr As Integer = 0 To MyTempList.Items.Count - 1
                blnFound = False
                Dim itmX As ListViewItem = MyTempList.Items(ctr)

                If Len(strToSearch) = 0 Then
                    'Show everything
                    blnFound = True
                Else
                    ' Checks the text and sub-items 1 to 4, then one more in multiple mode and two
                    ' more in filter mode. For example, "ab" matches the reference "XAB-12",
                    ' because InStr returns 2.
                    Dim intReset As Integer = 1
                    If InStr(itmX.Text, strToSearch, CompareMethod.Text) > 0 Then blnFound = True
                    If InStr(itmX.SubItems(intReset).Text, strToSearch, CompareMethod.Text) > 0 Then blnFound = True
                    intReset += 1
                    If InStr(itmX.SubItems(intReset).Text, strToSearch, CompareMethod.Text) > 0 Then blnFound = True
                    intReset += 1
                    If InStr(itmX.SubItems(intReset).Text, strToSearch, CompareMethod.Text) > 0 Then blnFound = True
                    intReset += 1
                    If InStr(itmX.SubItems(intReset).Text, strToSearch, CompareMethod.Text) > 0 Then blnFound = True
                    intReset += 1
                    If blnAllowMultiple = True Then
                        If InStr(itmX.SubItems(intReset).Text, strToSearch, CompareMethod.Text) > 0 Then blnFound = True
                        intReset += 1
                    End If
                    If blnIsFilter = True Then
                        If InStr(itmX.SubItems(intReset).Text, strToSearch, CompareMethod.Text) > 0 Then blnFound = True
                        intReset += 1
                        If InStr(itmX.SubItems(intReset).Text, strToSearch, CompareMethod.Text) > 0 Then blnFound = True
                    End If
                End If

                ' Copies sub-items 1 up to the visible column count minus one from the stored row.
                If blnFound = True Then
                    'Add Matching Item
                    Dim lvw1 As ListViewItem = Me.lvwPurchDocs.Items.Add(itmX.Text)
                    For ctr2 As Integer = 1 To Me.lvwPurchDocs.Columns.Count - 1
                        lvw1.SubItems.Add(itmX.SubItems.Item(ctr2).Text)
                    Next
                End If

            Next
        Catch : Finally
            ' The Catch is empty, so any exception ends the scan with the rows added so far; the
            ' first row is still selected and drawing is resumed.
            If Me.lvwPurchDocs.Items.Count > 0 Then
                Me.lvwPurchDocs.Items.Item(0).Selected = True
            End If
            Me.lvwPurchDocs.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' After a vendor is picked, its number goes into txtVendName and the list is queried again.
    ''' </summary>
    Private Sub btnVendLookup_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnVendLookup.Click

        'Display the Vendor Lookup form...
        Dim frmGet As New frmVendorPickerNew
        If frmGet.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'Set textbox...
            Me.txtVendName.Text = frmGet.strVendNumberPicked

            'Refresh the search results...
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Flips blnBookmarks and queries again.
    ''' </summary>
    Private Sub btnBookmarks_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnBookmarks.Click
        If blnBookmarks = False Then
            blnBookmarks = True
        Else
            blnBookmarks = False
        End If
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Records the first checked row as the reference and unchecks any later row whose first column
    ''' or discount differs from it; OK is enabled while any row is checked.
    ''' </summary>
    Private Sub lvwPurchDocs_ItemChecked(ByVal Sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwPurchDocs.ItemChecked

        'Track Selected Item For Comparison..
        If Me.lvwPurchDocs.CheckedItems.Count = 1 Then
            ' Text is the first column, which RefreshForm fills with the journal date, and it is
            ' recorded only while exactly one row is checked; unchecking down to one row makes the
            ' remaining row the new reference.
            strFirstSelectedVendor = Me.lvwPurchDocs.CheckedItems.Item(0).Text
            If blnAllowMultiple Then
                ' Sub-item 5 is read as the discount percentage in multiple mode; with no row
                ' checked, both reference values are reset below.
                decFirstSelectedDiscPerc = CDec(Me.lvwPurchDocs.CheckedItems.Item(0).SubItems(5).Text)
            Else
                decFirstSelectedDiscPerc = 0
            End If
        ElseIf Me.lvwPurchDocs.CheckedItems.Count = 0 Then
            strFirstSelectedVendor = ""
            decFirstSelectedDiscPerc = 0
        End If

        'If number of selected items > 1...
        If Me.lvwPurchDocs.CheckedItems.Count > 1 Then
            ' Setting Checked to False raises ItemChecked again, and that nested call sees the
            ' lower count and updates the OK button.
            If e.Item.Text <> strFirstSelectedVendor AndAlso e.Item.Checked = True Then
                MessageBox.Show(String.Format("Only GRVs Belonging To The Same {0} Can Be Selected.", mSystemVariables.PL_NameVendors), String.Format("Single {0}s Only", mSystemVariables.PL_NameVendors), MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Item.Checked = False
            End If

            If blnAllowMultiple Then
                ' The row's sub-item text is compared with the recorded percentage converted to
                ' Double, and a mismatching row that was just checked is unchecked.
                If e.Item.SubItems(5).Text <> CType(decFirstSelectedDiscPerc, Double) AndAlso e.Item.Checked = True Then
                    MessageBox.Show(String.Format("Only GRVs Belonging To The Same {0} May Be Selected.", "Overall Discount Percentage"), String.Format("Single {0}s Only", "Overall Discount Percentage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Item.Checked = False
                End If
            End If

        End If

        ' Runs after any unchecking above, so the button reflects the final number of checked
        ' rows.
        If Me.lvwPurchDocs.CheckedItems.Count > 0 Then
            Me.OK_Button.Enabled = True
        Else
            Me.OK_Button.Enabled = False
        End If

    End Sub

    Private Sub btnAdvancedSearch_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles btnAdvancedSearch.Click

    End Sub


End Class
End Namespace
