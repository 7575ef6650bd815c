' Maintains value-based or volume-based special pricing schemes in a SQL Server database through a
' modal form that switches between a list of dated pricing periods and an editor for one period. A
' scheme's header row lives in tblValueBased. Each period lives in tblValueBasedPricing, keyed by
' a new Guid, and its lines live in tblValueBasedPricingDT: category price bands from
' flxValueBasedPricing, plus item inclusions and exclusions from flxValueBasedIncl and
' flxValueBasedExcl. tsDetails.Tag carries the editor mode (New, Edit, Copy or empty for the
' list), txtName.Tag holds the header name last written, and most handlers read both. Database
' routines open the shared connection cn on demand and close it in Finally, while grid code reads
' item columns by index, so the filter combos are forced back to the flat Items layout before rows
' are moved, removed or saved.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' In flxValueBased, columns 1 to 5 hold start, finish, status text, period Guid and inactive flag.
''' In flxValueBasedPricing, columns 1 to 4 hold category, From, To and special value, while columns
''' 5 to 8 keep the special value, From, To and category as loaded, for change tracking. In both
''' item grids, column 0 is the selection tick, 1 the part number, 2 the description, 3 the type
''' text, 6 the category, 7 the inactive flag and 8 the numeric item type.
''' </summary>
Public Class frmInvValueBasedPricing

    'Vars to Hold The Details
    Friend TransactionType As ValueBased

    ''' <summary>
    ''' Set to False at the start of every SaveValueBasedPricing call and to True only when that
    ''' call catches an exception, so OK_Button_Click can tell whether to keep the form open.
    ''' </summary>
    Private bolSaveFailed As Boolean = False

    ''' <summary>
    ''' The mode passed here is kept in TransactionType, which this form assigns nowhere else. Load,
    ''' FormClosing, RefreshMain and txtName_Validated branch on it, mostly to give Copy its own
    ''' handling.
    ''' </summary>
    Friend Sub New(ByVal ValueBasedForm As ValueBased)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TransactionType = ValueBasedForm

    End Sub

    ''' <summary>
    ''' Runs on every close but acts only when DialogResult is Cancel. A non-empty txtName.Tag in
    ''' New or Copy mode means SaveValueBasedPricing already inserted a header row during this
    ''' session, so that row is deleted to leave nothing of the abandoned entry behind.
    ''' </summary>
    Private Sub frmInvValueBasedPricing_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'Remove The Header Record If The New Or Copied Entry Was Cancelled
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then

            Dim command As SqlCommand

            ' An empty Tag means no header was written yet, so there is nothing to delete; Edit
            ' mode never deletes anything here.
            If (TransactionType = ValueBased.ValueBasedNew And txtName.Tag <> "") Or
               (TransactionType = ValueBased.ValueBasedCopy And txtName.Tag <> "") Then

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    command = New SqlCommand("DELETE FROM tblValueBased WHERE strValueBased = @SQstrValueBased", cn)
                    command.Parameters.AddWithValue("@SQstrValueBased", CStr(txtName.Tag))
                    command.ExecuteNonQuery()

                Catch ex As Exception

                    ErrorDialog.Show(ex, Me, False)

                Finally

                    ' Closing sits in its own empty Try so a failure while closing cannot replace
                    ' the outcome of the delete with a new exception.
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try

                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Hides the editor, applies the user's edit and remove permissions, presets the options from
    ''' the source scheme in Copy mode, then lays out and fills the period list before adjusting
    ''' fonts for high DPI.
    ''' </summary>
    Private Sub frmInvValueBasedPricing_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim intDPI As Integer
        Dim intDPIY As Integer

        'Hide The Details Toolbar
        pnlDetails.Visible = False

        'Set The Permissions
        btnEdit.Enabled = PL_oCurrentUser.InvValueBasedPriceEdit
        btnDelete.Enabled = PL_oCurrentUser.InvValueBasedPriceRemove

        'Refresh
        If TransactionType = ValueBased.ValueBasedCopy Then

            ' In Copy mode the scheme named in txtName.Tag supplies its bitApplyItem and
            ' bitApplyTax flags to preset the option buttons. If several rows came back the last
            ' one would win, and with none the options keep their designer state.
            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim command As New SqlCommand("SELECT bitApplyItem, bitApplyTax FROM tblValueBased WHERE strValueBased = @SQstrValueBased", cn)
                command.Parameters.AddWithValue("@SQstrValueBased", CStr(txtName.Tag))

                Using reader As SqlDataReader = command.ExecuteReader

                    Do While reader.Read = True

                        ' bitApplyItem True selects volume based and False value based;
                        ' bitApplyTax True selects tax exclusive. SaveValueBasedPricing writes the
                        ' same mapping back from optVolumeBased and optTaxExcl.
                        optValueBased.Checked = Not CBool(reader.Item(0))
                        optVolumeBased.Checked = CBool(reader.Item(0))
                        optTaxIncl.Checked = Not CBool(reader.Item(1))
                        optTaxExcl.Checked = CBool(reader.Item(1))

                    Loop

                    reader.Close()
                End Using

            Catch ex As Exception

                ErrorDialog.Show(ex, Me, False)

            Finally

                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try

            End Try

        End If

        ' RefreshDetails runs first so the right panel is laid out, then RefreshMain fills the
        ' list; in Copy mode, with txtName still empty, RefreshMain reads the periods of the
        ' scheme named in txtName.Tag.
        RefreshDetails()

        RefreshMain()

        'Get Current DPI
        Using objGraphics As Graphics = Me.CreateGraphics
            intDPI = CInt(objGraphics.DpiX)
            intDPIY = CInt(objGraphics.DpiY)
        End Using

        ' Only readings strictly between 100 and 125 trigger the resize: a display at 120 DPI
        ' does, while 96 or 144 keep the designer fonts. The empty list is passed to
        ' ChangeFontSize as its control list.
        If intDPI > 100 And intDPI < 125 Then

            Dim ctl As New List(Of String)
            Dim objResizeFont As New FontResize

            'Resize Font For This Form
            FontResize.ChangeFontSize(Me, ctl)

        End If

    End Sub

    ''' <summary>
    ''' Saves with whatever mode tsDetails.Tag holds, so an open period editor is saved as well. On
    ''' failure the error has already been shown, and the form stays open for correction.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        SaveValueBasedPricing()

        If bolSaveFailed Then Exit Sub

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Setting DialogResult to Cancel before closing is what makes FormClosing delete a header
    ''' inserted for a New or Copy scheme.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each editor button stores its mode in tsDetails.Tag first, because RefreshDetails and
    ''' RefreshForms both branch on it; for New, RefreshForms only empties the grids and loads the
    ''' category list.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click

        tsDetails.Tag = "New"
        RefreshDetails()
        RefreshForms()

    End Sub

    ''' <summary>
    ''' Edit loads the period selected in flxValueBased; a later save deletes that period row by its
    ''' Guid and inserts a replacement under a new Guid.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click

        tsDetails.Tag = "Edit"
        RefreshDetails()
        RefreshForms()

    End Sub

    ''' <summary>
    ''' Needs at least one data row below the header. It deletes the selected period by the Guid in
    ''' column 4 and reloads the list.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        If flxValueBased.Rows.Count - 1 >= 1 Then

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim command As New SqlCommand("DELETE FROM tblValueBasedPricing WHERE uidValueBasedID = @SQuidValueBasedID", cn)
                command.Parameters.AddWithValue("@SQuidValueBasedID", flxValueBased.Item(flxValueBased.RowSel, 4))
                command.ExecuteNonQuery()

                RefreshMain()

            Catch ex As Exception

                ErrorDialog.Show(ex, Me, False)

            Finally

                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Copy loads the selected period the same way as Edit, but saving inserts a new period without
    ''' deleting the source, because only Edit triggers the delete in SaveValueBasedPricing.
    ''' </summary>
    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click

        tsDetails.Tag = "Copy"
        RefreshDetails()
        RefreshForms()

    End Sub

    ''' <summary>
    ''' Any tag other than New, Edit or Copy sends RefreshDetails to its list layout. The tag is
    ''' then emptied so RefreshMain and SaveValueBasedPricing no longer see an editor mode; nothing
    ''' is written to the database.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        tsDetails.Tag = "Cancel"

        RefreshDetails()
        tsDetails.Tag = ""

    End Sub

    ''' <summary>
    ''' Validates the period and its bands, stopping at the first problem with a message, and only
    ''' then saves and reloads the list. The order matters: zero rows are dropped and the grid
    ''' sorted before the band checks, which rely on rows of one category being adjacent.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        'Validate The Date Range
        Try

            ' Both dates become fixed-width year-month-day strings, so string comparison follows
            ' date order and ignores time of day; a start on day 12 against a finish on day 11 of
            ' the same month is rejected.
            If dtpStart.Value.ToString("yyyy-MM-dd 00:00:00") > dtpEnd.Value.ToString("yyyy-MM-dd 00:00:00") Then

                MessageBox.Show("Start Date Cannot Be After Ending Date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub

            End If

            ' In Edit mode the period being edited is still listed in flxValueBased, so its row is
            ' skipped. Otherwise the value 0 points at the header, which the loop never visits.
            Dim intRowToIgnore As Integer = 0

            If tsDetails.Tag = "Edit" Then intRowToIgnore = flxValueBased.RowSel

            For intC1 As Integer = 1 To flxValueBased.Rows.Count - 1

                ' Existing periods come from columns 1 and 2 of flxValueBased. The first test
                ' rejects a start inside an existing period. The second rejects a finish on or
                ' after an existing start while the start is on or before its finish, which also
                ' catches a new period enclosing an old one: against days 10 to 20, a new period
                ' of days 5 to 25 passes the first test but fails the second.
                If intC1 <> intRowToIgnore Then

                    'Validate The Date
                    If dtpStart.Value >= CDate(flxValueBased.Item(intC1, 1)) And dtpStart.Value <= CDate(flxValueBased.Item(intC1, 2)) Then

                        MessageBox.Show("Start Date Falls Within The Dates For Row (" & intC1 & ")" & vbCrLf &
                                        "Start: " & CDate(flxValueBased.Item(intC1, 1)).ToString("yyyy-MM-dd") & vbCrLf &
                                        "Finish: " & CDate(flxValueBased.Item(intC1, 2)).ToString("yyyy-MM-dd"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Exit Sub

                    End If

                    If dtpEnd.Value >= CDate(flxValueBased.Item(intC1, 1)) And dtpStart.Value <= CDate(flxValueBased.Item(intC1, 2)) Then

                        MessageBox.Show("Finish Date Overlaps Within The Dates For Row (" & intC1 & ")" & vbCrLf &
                                        "Start: " & CDate(flxValueBased.Item(intC1, 1)).ToString("yyyy-MM-dd") & vbCrLf &
                                        "Finish: " & CDate(flxValueBased.Item(intC1, 2)).ToString("yyyy-MM-dd"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        Exit Sub

                    End If

                End If

            Next

            'Delete Any Rows With Zero Values
            For intC2 As Integer = flxValueBasedPricing.Rows.Count - 1 To 1 Step -1

                ' Walks from the bottom up so removing a row does not shift the rows still to be
                ' checked. A row with To and special value both zero counts as unused, such as the
                ' blank row ValidateGridAddNewIfNeeded appends, and is dropped rather than saved.
                If CDec(flxValueBasedPricing.Item(intC2, 3)) = 0 And CDec(flxValueBasedPricing.Item(intC2, 4)) = 0 Then flxValueBasedPricing.Rows.Remove(intC2)

            Next

            'Sort Grid
            flxValueBasedPricing.Sort(SortFlags.Ascending, 1, 2)

            ' After the sort on columns 1 to 2, rows are ordered by category and then From, so
            ' each category's bands sit together. Every row needs a category and a From not above
            ' its To: From 50 with To 40 is rejected, and the message quotes the column 2 caption
            ' set by opt_CheckedChanged.
            For intC1 As Integer = 1 To flxValueBasedPricing.Rows.Count - 1

                If flxValueBasedPricing.Item(intC1, 1) Is Nothing Then

                    MessageBox.Show("Please Enter a Category to Continue.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Exit Sub

                End If

                If CDec(flxValueBasedPricing.Item(intC1, 2)) > CDec(flxValueBasedPricing.Item(intC1, 3)) Then

                    MessageBox.Show("Contract Pricing Failed In Row (" & intC1 & ") - (" & CStr(flxValueBasedPricing.Item(0, 2)) & ": " & Math.Round(CDec(flxValueBasedPricing.Item(intC1, 2)), 2) & ")" & " Can't Be Greater Than (Value To: " & Math.Round(CDec(flxValueBasedPricing.Item(intC1, 3))) & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Exit Sub

                End If

                ' Becomes True once a same-category row has been checked without overlap. The next
                ' row of another category then ends the inner scan, since the sort leaves no later
                ' rows of this category.
                Dim bolExit As Boolean = False

                For intC2 As Integer = 1 To flxValueBasedPricing.Rows.Count - 1

                    If intC2 <> intC1 Then

                        If StrComp(CStr(flxValueBasedPricing.Item(intC1, 1)), CStr(flxValueBasedPricing.Item(intC2, 1)), CompareMethod.Text) = 0 Then

                            ' A band overlaps when its From or its To falls inside another band of
                            ' the same category, ends included. For bands 0 to 100 and 100 to 200,
                            ' row 1's To of 100 lies in row 2's range and is rejected, while 0 to
                            ' 100 followed by 100.01 to 200 passes. A band enclosing another is
                            ' caught when the inner band is the outer loop's row.
                            If (CDec(flxValueBasedPricing.Item(intC1, 2)) >= CDec(flxValueBasedPricing.Item(intC2, 2)) And CDec(flxValueBasedPricing.Item(intC1, 2)) <= CDec(flxValueBasedPricing.Item(intC2, 3))) Then

                                MessageBox.Show("Contract Pricing Failed In Row (" & intC1 & ") - (" & CStr(flxValueBasedPricing.Item(0, 2)) & ": " & Math.Round(CDec(flxValueBasedPricing.Item(intC1, 2)), 2) & ")" & " Overlaps Within The Values In Row (" & intC2 & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                Exit Sub

                            ElseIf (CDec(flxValueBasedPricing.Item(intC1, 3)) >= CDec(flxValueBasedPricing.Item(intC2, 2)) And CDec(flxValueBasedPricing.Item(intC1, 3)) <= CDec(flxValueBasedPricing.Item(intC2, 3))) Then

                                MessageBox.Show("Contract Pricing Failed In Row (" & intC1 & ") - (" & CStr(flxValueBasedPricing.Item(0, 2)) & ": " & Math.Round(CDec(flxValueBasedPricing.Item(intC1, 3)), 2) & ")" & " Overlaps Within The Values In Row (" & intC2 & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                Exit Sub

                            Else

                                bolExit = True

                            End If

                        Else

                            If bolExit = True Then Exit For

                        End If

                    End If

                Next

            Next

            ' Runs only after every check has passed. SaveValueBasedPricing itself returns the
            ' form to the list view, and RefreshMain then reloads the periods, including the one
            ' just written.
            SaveValueBasedPricing()

            RefreshMain()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

    ''' <summary>
    ''' The button and every keystroke in txtSearch both reload the list through RefreshMain with
    ''' the current search text.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click

        RefreshMain(txtSearch.Text)

    End Sub

    ''' <summary>
    ''' Typing filters immediately; when RefreshMain clears txtSearch itself, this handler fires
    ''' again with empty text and reloads the full list.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

        RefreshMain(txtSearch.Text)

    End Sub

    ''' <summary>
    ''' Only data rows open the editor; a grid holding just its header row ignores the double click.
    ''' </summary>
    Private Sub flxValueBased_DoubleClick(sender As Object, e As EventArgs) Handles flxValueBased.DoubleClick

        If flxValueBased.Rows.Count > 1 Then btnEdit.PerformClick()

    End Sub

    ''' <summary>
    ''' In Copy mode the header is written as soon as a name is entered and focus leaves txtName.
    ''' When no editor mode is set in tsDetails.Tag, only the header part of the save runs.
    ''' </summary>
    Private Sub txtName_Validated(sender As Object, e As EventArgs) Handles txtName.Validated

        If TransactionType = ValueBased.ValueBasedCopy And txtName.Text.Length > 0 Then SaveValueBasedPricing()

    End Sub

    ''' <summary>
    ''' Name and description edits re-evaluate which actions are allowed.
    ''' </summary>
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged, txtDescription.TextChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Fires for both option buttons. The captions of pricing columns 2 and 3 follow the chosen
    ''' basis and also appear in the validation messages of btnSave_Click.
    ''' </summary>
    Private Sub opt_CheckedChanged(sender As Object, e As EventArgs) Handles optValueBased.CheckedChanged, optVolumeBased.CheckedChanged

        If optValueBased.Checked = True Then

            flxValueBasedPricing.Item(0, 2) = "Value From"
            flxValueBasedPricing.Item(0, 3) = "Value To"

        Else

            flxValueBasedPricing.Item(0, 2) = "Qty From"
            flxValueBasedPricing.Item(0, 3) = "Qty To"

        End If

    End Sub

    ''' <summary>
    ''' Moves every ticked row of the inclusion grid to the exclusion grid. The current inclusion
    ''' filter is parked in cboFilterInclude.Tag, and both grids switch to the flat Items layout
    ''' first, because the copy reads columns by index while the grouped layout moves columns and
    ''' inserts subtotal rows.
    ''' </summary>
    Private Sub btnExclude_Click(sender As Object, e As EventArgs) Handles btnExclude.Click

        cboFilterInclude.Tag = cboFilterInclude.SelectedItem

        ' FinishEditing commits a tick that is still being edited so the loop sees it.
        flxValueBasedIncl.FinishEditing()

        cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")
        cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")

        Try

            flxValueBasedIncl.Redraw = False

            Dim intC1 As Integer = flxValueBasedIncl.Rows.Count - 1

            ' The For bound is fixed when the loop starts, so intC1 is shrunk by hand and checked
            ' on each pass, and after a removal intC2 steps back to revisit the row that moved up.
            ' With rows 1 and 2 ticked out of three, both are taken from index 1, and the loop
            ' stops once intC2 passes the reduced count.
            For intC2 As Integer = 1 To intC1

                If intC2 > intC1 Then Exit For

                If CBool(flxValueBasedIncl.Item(intC2, 0)) = True Then

                    Dim newrow As Row = flxValueBasedExcl.Rows.Add
                    ' The moved row arrives unticked, so a second move needs a fresh selection.
                    ' Values are copied column for column, keeping the category in 6, the inactive
                    ' flag in 7 and the item type in 8.
                    newrow.Item(0) = False
                    newrow.Item(1) = CStr(flxValueBasedIncl.Item(intC2, 1))
                    newrow.Item(2) = CStr(flxValueBasedIncl.Item(intC2, 2))
                    newrow.Item(3) = CStr(flxValueBasedIncl.Item(intC2, 3))
                    newrow.Item(4) = CStr(flxValueBasedIncl.Item(intC2, 4))
                    newrow.Item(5) = CStr(flxValueBasedIncl.Item(intC2, 5))
                    newrow.Item(6) = CStr(flxValueBasedIncl.Item(intC2, 6))
                    newrow.Item(7) = CBool(flxValueBasedIncl.Item(intC2, 7))
                    newrow.Item(8) = CInt(flxValueBasedIncl.Item(intC2, 8))
                    flxValueBasedIncl.RemoveItem(intC2)

                    intC2 -= 1
                    intC1 -= 1

                End If

            Next

            ' Both combos are restored to the inclusion grid's previous filter, and the parked
            ' value is then cleared.
            cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact(cboFilterInclude.Tag)
            cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact(cboFilterInclude.Tag)

            cboFilterInclude.Tag = ""

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally

            ' Redraw is restored in Finally so the grid repaints even after an error.
            flxValueBasedIncl.Redraw = True

        End Try

    End Sub

    ''' <summary>
    ''' Mirror of btnExclude_Click: ticked rows move from the exclusion grid back to the inclusion
    ''' grid, with the exclusion filter parked in cboFilterExclude.Tag and restored to both combos
    ''' afterwards.
    ''' </summary>
    Private Sub btnInclude_Click(sender As Object, e As EventArgs) Handles btnInclude.Click

        cboFilterExclude.Tag = cboFilterExclude.SelectedItem

        flxValueBasedExcl.FinishEditing()

        cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")
        cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")

        Try

            flxValueBasedExcl.Redraw = False

            Dim intC1 As Integer = flxValueBasedExcl.Rows.Count - 1

            ' Same shrinking-bound walk as in btnExclude_Click, stepping back after each removal.
            For intC2 As Integer = 1 To intC1

                If intC2 > intC1 Then Exit For

                If CBool(flxValueBasedExcl.Item(intC2, 0)) = True Then

                    Dim newrow As Row = flxValueBasedIncl.Rows.Add
                    newrow.Item(0) = False
                    newrow.Item(1) = CStr(flxValueBasedExcl.Item(intC2, 1))
                    newrow.Item(2) = CStr(flxValueBasedExcl.Item(intC2, 2))
                    newrow.Item(3) = CStr(flxValueBasedExcl.Item(intC2, 3))
                    newrow.Item(4) = CStr(flxValueBasedExcl.Item(intC2, 4))
                    newrow.Item(5) = CStr(flxValueBasedExcl.Item(intC2, 5))
                    newrow.Item(6) = CStr(flxValueBasedExcl.Item(intC2, 6))
                    newrow.Item(7) = CBool(flxValueBasedExcl.Item(intC2, 7))
                    newrow.Item(8) = CInt(flxValueBasedExcl.Item(intC2, 8))

                    flxValueBasedExcl.RemoveItem(intC2)

                    intC2 -= 1
                    intC1 -= 1

                End If

            Next

            cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact(cboFilterExclude.Tag)
            cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact(cboFilterExclude.Tag)

            cboFilterExclude.Tag = ""

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally

            flxValueBasedExcl.Redraw = True

        End Try

    End Sub

    ''' <summary>
    ''' Rearranges the inclusion grid between a grouped view and a flat list. The guard skips the
    ''' work when the flat layout is requested and column 0 is already Select, which is how the flat
    ''' case leaves it.
    ''' </summary>
    Private Sub cboFilterInclude_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilterInclude.SelectedIndexChanged

        If Not (cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items") And flxValueBasedIncl.Cols(0).Name = "Select") Then

            Try

                flxValueBasedIncl.Redraw = False

                'Re-Order Columns
                Select Case cboFilterInclude.SelectedIndex

                    ' Grouped view: Category goes first so Subtotal can add a caption row above
                    ' each run of equal categories, labelled Total with the category, while the
                    ' outline tree is drawn in column 0. Existing subtotals are cleared first so
                    ' groups are not added twice. Two fixed columns keep Category and Type in view
                    ' while scrolling, and Tree.Show(1) sets the outline level displayed.
                    Case 0

                        flxValueBasedIncl.Cols("Category").Move(0)
                        flxValueBasedIncl.Cols("Type").Move(1)
                        flxValueBasedIncl.Cols("Select").Move(2)
                        flxValueBasedIncl.Cols("Number").Move(3)
                        flxValueBasedIncl.Cols("Description").Move(4)
                        flxValueBasedIncl.Cols("Assets").Move(5)
                        flxValueBasedIncl.Cols("AccountSets").Move(6)

                        flxValueBasedIncl.Subtotal(AggregateEnum.Clear)
                        flxValueBasedIncl.SubtotalPosition = SubtotalPositionEnum.AboveData

                        flxValueBasedIncl.Tree.Column = 0
                        flxValueBasedIncl.Tree.Style = TreeStyleFlags.CompleteLeaf

                        'Subtotal Column Style
                        With flxValueBasedIncl.Styles(CellStyleEnum.Subtotal0)
                            .BackColor = Color.LightSkyBlue
                            .ForeColor = Color.Black
                            .Font = New Font(Font, FontStyle.Bold)
                        End With

                        flxValueBasedIncl.Subtotal(AggregateEnum.None, 0, 0, flxValueBasedIncl.Cols(0).SafeIndex, "Total {0}")

                        flxValueBasedIncl.Cols.Fixed = 2

                        flxValueBasedIncl.Tree.Show(1)

                    ' Flat view: the order Select, Number, Description, Type, Assets, AccountSets,
                    ' Category puts each column at the index that filling, moving and saving read.
                    ' Clearing the subtotals removes the group rows, so row indices match items
                    ' one to one.
                    Case 1

                        flxValueBasedIncl.Cols("Select").Move(0)
                        flxValueBasedIncl.Cols("Number").Move(1)
                        flxValueBasedIncl.Cols("Description").Move(2)
                        flxValueBasedIncl.Cols("Type").Move(3)
                        flxValueBasedIncl.Cols("Assets").Move(4)
                        flxValueBasedIncl.Cols("AccountSets").Move(5)
                        flxValueBasedIncl.Cols("Category").Move(6)

                        flxValueBasedIncl.Subtotal(AggregateEnum.Clear)

                        flxValueBasedIncl.Cols.Fixed = 0

                End Select

                flxValueBasedIncl.Redraw = True

            Catch ex As Exception

                ErrorDialog.Show(ex, Me, False)

            End Try

            ' Row heights are recalculated after the layout change, even when an error was
            ' reported.
            flxValueBasedIncl.AutoSizeRows()

        End If

    End Sub

    ''' <summary>
    ''' Same rearrangement as cboFilterInclude_SelectedIndexChanged, applied to the exclusion grid.
    ''' </summary>
    Private Sub cboFilterExclude_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilterExclude.SelectedIndexChanged

        If Not (cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items") And flxValueBasedExcl.Cols(0).Name = "Select") Then

            Try

                flxValueBasedExcl.Redraw = False

                'Re-Order Columns
                Select Case cboFilterExclude.SelectedIndex

                    Case 0

                        flxValueBasedExcl.Cols("Category").Move(0)
                        flxValueBasedExcl.Cols("Type").Move(1)
                        flxValueBasedExcl.Cols("Select").Move(2)
                        flxValueBasedExcl.Cols("Number").Move(3)
                        flxValueBasedExcl.Cols("Description").Move(4)
                        flxValueBasedExcl.Cols("Assets").Move(5)
                        flxValueBasedExcl.Cols("AccountSets").Move(6)

                        flxValueBasedExcl.Subtotal(AggregateEnum.Clear)
                        flxValueBasedExcl.SubtotalPosition = SubtotalPositionEnum.AboveData

                        flxValueBasedExcl.Tree.Column = 0
                        flxValueBasedExcl.Tree.Style = TreeStyleFlags.CompleteLeaf

                        'Subtotal Column Style
                        With flxValueBasedExcl.Styles(CellStyleEnum.Subtotal0)
                            .BackColor = Color.LightSkyBlue
                            .ForeColor = Color.Black
                            .Font = New Font(Font, FontStyle.Bold)
                        End With

                        flxValueBasedExcl.Subtotal(AggregateEnum.None, 0, 0, flxValueBasedExcl.Cols(0).SafeIndex, "Total {0}")

                        flxValueBasedExcl.Cols.Fixed = 2

                        flxValueBasedExcl.Tree.Show(1)

                    Case 1

                        flxValueBasedExcl.Cols("Select").Move(0)
                        flxValueBasedExcl.Cols("Number").Move(1)
                        flxValueBasedExcl.Cols("Description").Move(2)
                        flxValueBasedExcl.Cols("Type").Move(3)
                        flxValueBasedExcl.Cols("Assets").Move(4)
                        flxValueBasedExcl.Cols("AccountSets").Move(5)
                        flxValueBasedExcl.Cols("Category").Move(6)

                        flxValueBasedExcl.Subtotal(AggregateEnum.Clear)

                        flxValueBasedExcl.Cols.Fixed = 0

                End Select

                flxValueBasedExcl.Redraw = True

            Catch ex As Exception

                ErrorDialog.Show(ex, Me, False)

            End Try

            flxValueBasedExcl.AutoSizeRows()

        End If

    End Sub

    ''' <summary>
    ''' Keeps at least one editable band: if only the header is left, a blank row is appended, and
    ''' if exactly one data row remains, the cursor moves to its category cell.
    ''' </summary>
    Private Sub flxValueBasedPricing_AfterDeleteRow(sender As Object, e As RowColEventArgs) Handles flxValueBasedPricing.AfterDeleteRow

        'Refresh Items, If There Are No Rows Left
        If flxValueBasedPricing.Rows.Count = 1 Then ValidateGridAddNewIfNeeded()

        'Focus Cell, If Only One Row Left
        If flxValueBasedPricing.Rows.Count = 2 Then flxValueBasedPricing.Select(1, 1, True)

    End Sub

    ''' <summary>
    ''' A category edit in column 1 updates the item grids through RefreshCategoryItems. Any numeric
    ''' edit is forced non-negative, so entering -5 stores 5, and a blank row is then appended if
    ''' none is left open.
    ''' </summary>
    Private Sub flxValueBasedPricing_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxValueBasedPricing.AfterEdit

        If e.Col = 1 Then

            RefreshCategoryItems(e.Row, CStr(flxValueBasedPricing.Item(e.Row, e.Col)))

        Else

            If CDec(flxValueBasedPricing.Item(e.Row, e.Col)) < 0 Then

                flxValueBasedPricing.Item(e.Row, e.Col) = CDec(flxValueBasedPricing.Item(e.Row, e.Col)) * -1

            End If

            'Add A New Row If Needed
            ValidateGridAddNewIfNeeded()

        End If

    End Sub

    ''' <summary>
    ''' Inserts a band at the cursor, selects the row before the cursor in column 1 and seeds it.
    ''' From continues one cent above the previous row's To, so a previous To of 100 gives 100.01,
    ''' and the first data row starts at 0; To and special value start at zero.
    ''' </summary>
    Private Sub InsertRowAboveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertRowAboveToolStripMenuItem.Click

        flxValueBasedPricing.Rows.Insert(flxValueBasedPricing.Row)

        flxValueBasedPricing.Select(flxValueBasedPricing.Row - 1, 1, True)

        If flxValueBasedPricing.Row > 1 Then

            flxValueBasedPricing.Item(flxValueBasedPricing.Row, 2) = Convert.ToDouble(CDec(flxValueBasedPricing.Item(flxValueBasedPricing.Row - 1, 3))) + 0.01

        Else

            flxValueBasedPricing.Item(flxValueBasedPricing.Row, 2) = 0D

        End If

        flxValueBasedPricing.Item(flxValueBasedPricing.Row, 3) = 0D
        flxValueBasedPricing.Item(flxValueBasedPricing.Row, 4) = 0D

    End Sub

    ''' <summary>
    ''' Same seeding as the insert above, for a row placed after the cursor; the new row's From is
    ''' the cursor row's To plus 0.01.
    ''' </summary>
    Private Sub InsertRowBelowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertRowBelowToolStripMenuItem.Click

        flxValueBasedPricing.Rows.Insert(flxValueBasedPricing.Row + 1)

        flxValueBasedPricing.Select(flxValueBasedPricing.Row + 1, 1, True)

        If flxValueBasedPricing.Row > 1 Then

            flxValueBasedPricing.Item(flxValueBasedPricing.Row, 2) = Convert.ToDouble(CDec(flxValueBasedPricing.Item(flxValueBasedPricing.Row - 1, 3))) + 0.01

        Else

            flxValueBasedPricing.Item(flxValueBasedPricing.Row, 2) = 0D

        End If

        flxValueBasedPricing.Item(flxValueBasedPricing.Row, 3) = 0D
        flxValueBasedPricing.Item(flxValueBasedPricing.Row, 4) = 0D

    End Sub

    ''' <summary>
    ''' The header row or no selection (Row below 1) is ignored. Removing the last band leaves just
    ''' the header, so a blank band is appended to keep the grid editable.
    ''' </summary>
    Private Sub DeleteRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteRowToolStripMenuItem.Click

        If Not flxValueBasedPricing.Row < 1 Then

            flxValueBasedPricing.Rows.Remove(flxValueBasedPricing.Row)

            'If There Are No More, Add New One
            If flxValueBasedPricing.Rows.Count = 1 Then

                ValidateGridAddNewIfNeeded()

            End If

        End If

    End Sub

    ''' <summary>
    ''' The inactive flag takes part in the same enable check as edits to the name and description.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged

        GoodToGo()

    End Sub



#Region "Internal Functions"

    ''' <summary>
    ''' Enables the editor toolbar and OK only once both name and description have text. Copy is
    ''' enabled only when flxValueBased holds at least one period below its header; with either box
    ''' empty, Copy keeps its previous state.
    ''' </summary>
    Private Sub GoodToGo()

        If Len(txtName.Text) > 0 And Len(txtDescription.Text) > 0 Then

            tsDetails.Enabled = True

            OK_Button.Enabled = True

            If flxValueBased.Rows.Count - 1 < 1 Then

                btnCopy.Enabled = False

            Else

                btnCopy.Enabled = True

            End If

        Else

            tsDetails.Enabled = False

            OK_Button.Enabled = False

        End If

    End Sub


#Region "Refreshes"

    ''' <summary>
    ''' Switches between the editor layout (tsDetails.Tag New, Edit or Copy) and the list layout
    ''' (any other value). Both period dates are reset to the session date first, and RefreshForms
    ''' overwrites them afterwards for Edit and Copy. The toolbar is hidden while its buttons change
    ''' visibility and shown again at the end.
    ''' </summary>
    Private Sub RefreshDetails()

        'Set Defaults
        dtpStart.Value = mSysVariables.dteSessionDate
        dtpEnd.Value = mSysVariables.dteSessionDate

        tsDetails.Hide()

        tcValueBasedPricing.SelectedTab = tpMatrix

        Select Case tsDetails.Tag

            Case "New", "Edit", "Copy"

                btnNew.Visible = False
                btnEdit.Visible = False
                btnDelete.Visible = False
                btnCopy.Visible = False

                ToolStripSeparator1.Visible = False
                ToolStripSeparator2.Visible = False
                ToolStripSeparator5.Visible = False

                lblSearch.Visible = False
                txtSearch.Visible = False
                btnSearch.Visible = False

                btnSave.Visible = True

                btnCancel.Visible = True

                ' The item grids go to the flat Items layout before RefreshForms clears and
                ' refills them by column index; the bottom panel is disabled while the editor is
                ' open.
                cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")
                cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")

                pnlBottom.Enabled = False

                pnlMain.Visible = False

                pnlDetails.Dock = DockStyle.Fill
                pnlDetails.Visible = True

            Case Else

                btnSave.Visible = False

                btnCancel.Visible = False

                btnNew.Visible = True
                btnEdit.Visible = True
                btnDelete.Visible = True
                btnCopy.Visible = True

                ToolStripSeparator1.Visible = True
                ToolStripSeparator2.Visible = True
                ToolStripSeparator5.Visible = True

                lblSearch.Visible = True
                txtSearch.Visible = True
                btnSearch.Visible = True

                pnlBottom.Enabled = True

                pnlDetails.Visible = False

                pnlMain.Dock = DockStyle.Fill
                pnlMain.Visible = True

        End Select

        tsDetails.Show()

        'Make Sure Items Get Validated If They Want To Add New
        ValidateGridAddNewIfNeeded()

    End Sub

    ''' <summary>
    ''' Reloads the periods of the current scheme into flxValueBased, filtered by SearchText when it
    ''' is given, then re-runs GoodToGo so Copy reflects whether any period exists.
    ''' </summary>
    Private Sub RefreshMain(Optional SearchText As String = "")

        ' Searching is not allowed inside the editor. Clearing txtSearch fires
        ' txtSearch_TextChanged, which calls back here with empty text and reloads the list
        ' unfiltered, so this call simply returns.
        If tsDetails.Tag <> "" And txtSearch.Text.Length > 0 Then

            txtSearch.Text = ""

            Exit Sub

        End If

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A count of 1 leaves only the header row before refilling.
            flxValueBased.Rows.Count = 1

            flxValueBased.Redraw = False

            Dim command As New SqlCommand
            Dim commandtext As String = ""

            command.Connection = cn

            commandtext = "SELECT uidValueBasedID, dteStartDate, dteFinishDate, bitInactive FROM tblValueBasedPricing" & _
                          " WHERE strValueBased = @SQstrValueBased "

            If SearchText.Length > 0 Then

                ' Style 103 renders dates as dd/mm/yyyy, so the search text can match any part of
                ' either date, or the words Active or Inactive derived from bitInactive. The text
                ' is passed as a parameter and joined to the wildcards inside SQL.
                commandtext += "AND (CONVERT(nvarchar(20), dteStartDate, 103) LIKE '%' + @SQSearch + '%' OR CONVERT(nvarchar(20), dteFinishDate, 103) LIKE '%' + @SQSearch + '%' OR CASE WHEN bitInactive = 1 THEN 'Inactive' ELSE 'Active' END LIKE '%' + @SQSearch + '%') "
                command.Parameters.AddWithValue("@SQSearch", SearchText)

            End If

            commandtext += "ORDER BY dteStartDate"

            ' In Copy mode, before a new name is typed, the list shows the periods of the scheme
            ' named in txtName.Tag; otherwise it shows those of the name in txtName.
            If TransactionType = ValueBased.ValueBasedCopy And txtName.Text.Length = 0 Then

                command.Parameters.AddWithValue("@SQstrValueBased", CStr(txtName.Tag))

            Else

                command.Parameters.AddWithValue("@SQstrValueBased", txtName.Text)

            End If

            command.CommandText = commandtext

            Using reader As SqlDataReader = command.ExecuteReader

                Do While reader.Read = True

                    ' Column 4 keeps the period Guid used by delete, edit and the detail query,
                    ' and column 5 keeps the raw inactive flag that RefreshForms reads; column 3
                    ' shows the same flag as text.
                    Dim newrow As Row = flxValueBased.Rows.Add
                    newrow.Item(1) = CDate(reader.Item(1))
                    newrow.Item(2) = CStr(reader.Item(2))
                    If CBool(reader.Item(3)) = False Then newrow.Item(3) = "Active" Else newrow.Item(3) = "Inactive"

                    newrow.Item(4) = reader.Item(0)
                    newrow.Item(5) = CBool(reader.Item(3))

                Loop

                reader.Close()
            End Using

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        Finally

            flxValueBased.Redraw = True

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

        flxValueBased.AutoSizeRows()

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Fills the editor for the mode in tsDetails.Tag. It rebuilds the category drop-down and
    ''' empties the three grids, and for Edit or Copy it loads the selected period's dates, flag and
    ''' detail lines; it ends by appending a blank band when needed.
    ''' </summary>
    Private Sub RefreshForms()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            flxValueBasedPricing.Rows.Count = 1
            flxValueBasedIncl.Rows.Count = 1
            flxValueBasedExcl.Rows.Count = 1

            flxValueBasedPricing.Redraw = False
            flxValueBasedIncl.Redraw = False
            flxValueBasedExcl.Redraw = False

            Dim command As SqlCommand
            Dim strCategories As String = ""

            ' Only active categories are offered. They are joined into one string with a pipe
            ' after each name, which MultiColumnDictionary turns into the drop-down list of
            ' pricing column 1.
            command = New SqlCommand("SELECT strCategory FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)

            Using reader As SqlDataReader = command.ExecuteReader

                Do While reader.Read = True

                    strCategories += CStr(reader.Item(0)) & "|"

                Loop

                reader.Close()
            End Using

            DirectCast(flxValueBasedPricing.Cols(1), Column).DataMap = New MultiColumnDictionary(strCategories, 0, False)

            ' Any mode but New, Copy included, loads from the period selected in flxValueBased, so
            ' Copy starts as a duplicate of that period.
            If tsDetails.Tag <> "New" Then

                dtpStart.Value = flxValueBased.Item(flxValueBased.RowSel, 1)
                dtpEnd.Value = flxValueBased.Item(flxValueBased.RowSel, 2)
                chkInactiveType.Checked = flxValueBased.Item(flxValueBased.RowSel, 5)

                ' The left join keeps detail lines whose part number has no inventory match, and
                ' ISNULL turns the missing values into empty text, 0 or False. The two empty
                ' string columns fill grid columns 4 and 5. Lines come ordered by type and then
                ' line number, so each grid keeps its saved order.
                command = New SqlCommand("SELECT DTL.intType, DTL.strCategory, DTL.decValueFrom, DTL.decValueTo, DTL.decSpecialValue, " &
                                         "ISNULL(DTL.strPartNumber,''), ISNULL(INV.strDesc,''), ISNULL(INV.intType,0), " &
                                         "CASE ISNULL(INV.intType,0) WHEN 1 THEN 'INVENTORY' WHEN 4 THEN 'SERVICES' WHEN 5 THEN 'JOURNAL' ELSE 'UNKNOWN' END, " &
                                         "ISNULL(INV.strCategory,''), '', '', ISNULL(INV.bitInactive,0) FROM tblValueBasedPricingDT AS DTL " &
                                         "LEFT JOIN tblInv AS INV ON DTL.strPartNumber = INV.strPartNumber " &
                                         "WHERE DTL.uidValueBasedID = @SQuidValueBasedID ORDER BY DTL.intType, DTL.intLineNo", cn)

                command.Parameters.AddWithValue("@SQuidValueBasedID", flxValueBased.Item(flxValueBased.RowSel, 4))

                Using reader As SqlDataReader = command.ExecuteReader

                    Do While reader.Read = True

                        ' Line type 0 is a price band, 1 an included item and 2 an excluded item.
                        Select Case CInt(reader.Item(0))

                            Case 0

                                Dim newrow As Row = flxValueBasedPricing.Rows.Add
                                newrow.Item(1) = CStr(reader.Item(1))
                                newrow.Item(2) = CDec(reader.Item(2))
                                newrow.Item(3) = CDec(reader.Item(3))
                                newrow.Item(4) = CDec(reader.Item(4))
                                ' Columns 5 to 8 keep the special value, From, To and category as
                                ' loaded, and SaveValueBasedPricing compares against them to log
                                ' changes. UserData records the category whose items are in the
                                ' item grids, for RefreshCategoryItems.
                                newrow.Item(5) = CDec(reader.Item(4))
                                newrow.Item(6) = CDec(reader.Item(2))
                                newrow.Item(7) = CDec(reader.Item(3))
                                newrow.Item(8) = CStr(reader.Item(1))
                                newrow.UserData = CStr(reader.Item(1))

                            Case 1

                                Dim newrow As Row = flxValueBasedIncl.Rows.Add
                                newrow.Item(0) = False
                                newrow.Item(1) = CStr(reader.Item(5))
                                newrow.Item(2) = CStr(reader.Item(6))
                                newrow.Item(3) = CStr(reader.Item(8))
                                newrow.Item(4) = CStr(reader.Item(11))
                                newrow.Item(5) = CStr(reader.Item(10))
                                newrow.Item(6) = CStr(reader.Item(9))
                                newrow.Item(7) = CBool(reader.Item(12))
                                newrow.Item(8) = CInt(reader.Item(7))

                            Case 2

                                Dim newrow As Row = flxValueBasedExcl.Rows.Add
                                newrow.Item(0) = False
                                newrow.Item(1) = CStr(reader.Item(5))
                                newrow.Item(2) = CStr(reader.Item(6))
                                newrow.Item(3) = CStr(reader.Item(8))
                                newrow.Item(4) = CStr(reader.Item(11))
                                newrow.Item(5) = CStr(reader.Item(10))
                                newrow.Item(6) = CStr(reader.Item(9))
                                newrow.Item(7) = CBool(reader.Item(12))
                                newrow.Item(8) = CInt(reader.Item(7))

                        End Select

                    Loop

                    reader.Close()
                End Using

                ' After loading, both item grids switch to the grouped Category view.
                cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Category")
                cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Category")

            End If

            'Make Sure Items Get Validated If They Want To Add New
            ValidateGridAddNewIfNeeded()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

            ' Exit Sub inside Catch still runs Finally but skips the AutoSizeRows calls below.
            Exit Sub

        Finally

            flxValueBasedPricing.Redraw = True
            flxValueBasedIncl.Redraw = True
            flxValueBasedExcl.Redraw = True

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

        flxValueBasedPricing.AutoSizeRows()
        flxValueBasedIncl.AutoSizeRows()
        flxValueBasedExcl.AutoSizeRows()

    End Sub

    ''' <summary>
    ''' Keeps the item grids in step with the category picked in row intRow of flxValueBasedPricing.
    ''' It seeds a continuing From, drops the items of a category no longer used, and loads the new
    ''' category's items unless another band already brought them in.
    ''' </summary>
    Private Sub RefreshCategoryItems(intRow As Integer, strCategory As String)

        'So In Case A User Selects A Category, It Tries To Refresh The Items.
        'But If The User Does It Again, We Do Not Want To Lose Any Items That Have Already Been Added Or Removed.

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'This Is Just To Elimitate The Filtering Of Items If The User Wants To Add Another Row With The Same Category.
            If StrComp(flxValueBasedPricing.Item(intRow, 1), flxValueBasedPricing.Item(intRow - 1, 1), CompareMethod.Text) = 0 Then

                ' A band repeating the category of the row above starts one cent above that row's
                ' To, so after 0 to 100 the new row starts at 100.01. For the first data row, the
                ' comparison is against the header text.
                flxValueBasedPricing.Item(intRow, 2) = CDec(flxValueBasedPricing.Item(intRow - 1, 3)) + 0.01

            End If

            ' True when another band already uses strCategory, meaning its items are already in
            ' one of the item grids and loading them again would duplicate them.
            Dim bolAlreadySelected As Boolean = False

            For intC1 As Integer = 1 To flxValueBasedPricing.Rows.Count - 1

                If Not intC1 = intRow Then

                    If StrComp(strCategory, flxValueBasedPricing.Item(intC1, 1), CompareMethod.Text) = 0 Then

                        bolAlreadySelected = True

                        Exit For

                    End If

                End If

            Next

            'Make Sure We Reset The Filter First, So That We Do Not End Up Removing Every Item As In The Selected Category Yet.
            cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")
            cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")

            'If We Just Checked The Value, Then Continue
            If flxValueBasedPricing.Rows(intRow).UserData Is Nothing Then

                ' An empty UserData means this row has not loaded items before, so the category is
                ' only recorded.
                flxValueBasedPricing.Rows(intRow).UserData = CStr(flxValueBasedPricing.Item(intRow, 1))

            ElseIf StrComp(CStr(flxValueBasedPricing.Rows(intRow).UserData), CStr(flxValueBasedPricing.Item(intRow, 1)), CompareMethod.Text) <> 0 Then

                'BUG FIX 06/07/2015
                'Add An Extra Check Before We Do A Mass Removal Of Items Incase That Multiple Rows Have The Same Category. Issue 2858.
                Dim bolRemoveItems As Boolean = True

                ' The old category in UserData is looked for in every band. The edited row already
                ' shows its new category, so a match means another band still needs those items,
                ' and they stay.
                For intC1 As Integer = 1 To flxValueBasedPricing.Rows.Count - 1

                    If StrComp(CStr(flxValueBasedPricing.Rows(intRow).UserData), CStr(flxValueBasedPricing.Item(intC1, 1)), CompareMethod.Text) = 0 Then

                        bolRemoveItems = False

                        Exit For

                    End If

                Next

                'Only Remove The Items If No Other Row Still Uses The Old Category
                If bolRemoveItems Then

                    ' Items are matched on category column 6 and removed from the bottom up so
                    ' indices stay valid.
                    For intC1 As Integer = flxValueBasedIncl.Rows.Count - 1 To 1 Step -1

                        If StrComp(CStr(flxValueBasedPricing.Rows(intRow).UserData), CStr(flxValueBasedIncl.Item(intC1, 6)), CompareMethod.Text) = 0 Then

                            flxValueBasedIncl.Rows.Remove(intC1)

                        End If

                    Next

                    For intC1 As Integer = flxValueBasedExcl.Rows.Count - 1 To 1 Step -1

                        If StrComp(CStr(flxValueBasedPricing.Rows(intRow).UserData), CStr(flxValueBasedExcl.Item(intC1, 6)), CompareMethod.Text) = 0 Then

                            flxValueBasedExcl.Rows.Remove(intC1)

                        End If

                    Next

                End If

                ' Records the new category so the next change knows which items to drop.
                flxValueBasedPricing.Rows(intRow).UserData = CStr(flxValueBasedPricing.Item(intRow, 1))

            End If

            'Repopulate The Inclusion Or Exclusion Grid If Not Selected
            If Not bolAlreadySelected Then

                flxValueBasedIncl.Redraw = False
                flxValueBasedExcl.Redraw = False

                ' Reads the category's items, leaving out rows flagged bitOtherCmp. Active items
                ' go to the inclusion grid and inactive ones to the exclusion grid, and the two
                ' empty strings fill columns 4 and 5 so rows match the layout RefreshForms builds.
                Dim command3 As New SqlCommand("SELECT strPartNumber, strDesc, intType, " &
                                               "CASE intType WHEN 1 THEN 'INVENTORY' WHEN 4 THEN 'SERVICES' WHEN 5 THEN 'JOURNAL' ELSE 'UNKNOWN' END, " &
                                               "ISNULL(strCategory,''), '', '', bitInactive, bitInactive FROM tblInv WHERE strCategory = @SQstrCategory AND bitOtherCmp = 0 " &
                                               "ORDER BY strPartNumber", cn)

                command3.Parameters.AddWithValue("@SQstrCategory", strCategory)

                Using reader As SqlClient.SqlDataReader = command3.ExecuteReader

                    Do While reader.Read = True

                        If Not CBool(reader.Item(7)) Then

                            Dim newrow As Row = flxValueBasedIncl.Rows.Add
                            newrow.Item(0) = False
                            newrow.Item(1) = CStr(reader.Item(0))
                            newrow.Item(2) = CStr(reader.Item(1))
                            newrow.Item(3) = CStr(reader.Item(3))
                            newrow.Item(4) = CStr(reader.Item(6))
                            newrow.Item(5) = CStr(reader.Item(5))
                            newrow.Item(6) = CStr(reader.Item(4))
                            newrow.Item(7) = CBool(reader.Item(8))
                            newrow.Item(8) = CInt(reader.Item(2))

                        Else

                            Dim newrow As Row = flxValueBasedExcl.Rows.Add
                            newrow.Item(0) = False
                            newrow.Item(1) = CStr(reader.Item(0))
                            newrow.Item(2) = CStr(reader.Item(1))
                            newrow.Item(3) = CStr(reader.Item(3))
                            newrow.Item(4) = CStr(reader.Item(6))
                            newrow.Item(5) = CStr(reader.Item(5))
                            newrow.Item(6) = CStr(reader.Item(4))
                            newrow.Item(7) = CBool(reader.Item(8))
                            newrow.Item(8) = CInt(reader.Item(2))

                        End If

                    Loop

                    reader.Close()
                End Using

            End If

            cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Category") 'Refreshed Above
            cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Category") 'Refreshed Above

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

            Exit Sub

        Finally

            flxValueBasedIncl.Redraw = True
            flxValueBasedExcl.Redraw = True

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

        flxValueBasedIncl.AutoSizeRows()
        flxValueBasedExcl.AutoSizeRows()

    End Sub

#End Region

    ''' <summary>
    ''' Writes the header and, while an editor is open, the period and its lines, all in one
    ''' transaction on cn. Any exception rolls everything back, shows the error and sets
    ''' bolSaveFailed, leaving the form as it was. On success the Tags record the saved header
    ''' values and the form returns to the list view.
    ''' </summary>
    Private Sub SaveValueBasedPricing()

        Dim transaction As SqlTransaction = Nothing

        bolSaveFailed = False

        ' Pending cell edits are committed and both item grids switched to the flat Items layout
        ' first, because the loops below read cells by index.
        flxValueBasedPricing.FinishEditing()
        flxValueBasedIncl.FinishEditing()
        flxValueBasedExcl.FinishEditing()

        cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")
        cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'Capturing This Event In A Transaction, So That We Can Rollback If Anything Fails
            transaction = cn.BeginTransaction

            ' An empty txtName.Tag means no header row exists yet for this form, so one is
            ' inserted with the current values, and GetDate stamps the database server's time. The
            ' Tags are then synced so the change check below finds nothing to update.
            If CStr(txtName.Tag) = "" Then

                'NEW or COPY
                'Add Value Based To The Header

                Dim command1 As New SqlCommand("INSERT INTO tblValueBased VALUES (@SQstrValueBased, @SQstrDesc, @SQbitInactive, @SQbitApplyItem, @SQbitApplyTax, GetDate())", cn, transaction)
                command1.Parameters.AddWithValue("@SQstrValueBased", txtName.Text)
                command1.Parameters.AddWithValue("@SQstrDesc", txtDescription.Text)
                command1.Parameters.AddWithValue("@SQbitInactive", chkInactive.Checked)
                command1.Parameters.AddWithValue("@SQbitApplyItem", optVolumeBased.Checked)
                command1.Parameters.AddWithValue("@SQbitApplyTax", optTaxExcl.Checked)
                command1.ExecuteNonQuery()

                txtName.Tag = txtName.Text
                txtDescription.Tag = txtDescription.Text
                chkInactive.Tag = chkInactive.Checked
                gbApplySpecialPrice.Tag = optVolumeBased.Checked
                gbApplyTax.Tag = optTaxExcl.Checked
            End If

            'EDIT


            If StrComp(CStr(txtName.Tag), txtName.Text, CompareMethod.Text) <> 0 Or
               StrComp(CStr(txtDescription.Tag), txtDescription.Text, CompareMethod.Text) <> 0 Or
               StrComp(CBool(chkInactive.Tag), chkInactive.Checked, CompareMethod.Text) <> 0 Or
               StrComp(CBool(gbApplySpecialPrice.Tag), optVolumeBased.Checked, CompareMethod.Text) <> 0 Or
               StrComp(CBool(gbApplyTax.Tag), optTaxExcl.Checked, CompareMethod.Text) <> 0 Then

                ' Reached when any header field differs from its Tag. Only the changed columns go
                ' into the SET list, separated by commas, and booleans are compared as their True
                ' or False text through StrComp.
                Dim command1 As New SqlCommand
                Dim commandtext1 As String = "UPDATE tblValueBased SET"
                Dim commandtext2 As String = ""

                command1.Connection = cn
                command1.Transaction = transaction

                If StrComp(CStr(txtDescription.Tag), txtDescription.Text, CompareMethod.Text) <> 0 Then

                    commandtext2 += " strDesc = @SQstrDesc"
                    command1.Parameters.AddWithValue("@SQstrDesc", txtDescription.Text)

                End If

                If StrComp(CBool(chkInactive.Tag), chkInactive.Checked, CompareMethod.Text) <> 0 Then

                    If commandtext2.Length > 0 Then commandtext2 += ","
                    commandtext2 += " bitInactive = @SQbitInactive"
                    command1.Parameters.AddWithValue("@SQbitInactive", chkInactive.Checked)

                End If

                If StrComp(CBool(gbApplySpecialPrice.Tag), optVolumeBased.Checked, CompareMethod.Text) <> 0 Then

                    If commandtext2.Length > 0 Then commandtext2 += ","
                    commandtext2 += " bitApplyItem = @SQbitApplyItem"
                    command1.Parameters.AddWithValue("@SQbitApplyItem", optVolumeBased.Checked)

                End If

                If StrComp(CBool(gbApplyTax.Tag), optTaxExcl.Checked, CompareMethod.Text) <> 0 Then

                    If commandtext2.Length > 0 Then commandtext2 += ","
                    commandtext2 += " bitApplyTax = @SQbitApplyTax"
                    command1.Parameters.AddWithValue("@SQbitApplyTax", optTaxExcl.Checked)

                End If

                ' The name parameter is added in every case because the WHERE clause needs it when
                ' the name is unchanged. On a rename the row is found by the old name from Tag and
                ' strValueBased is set to the new one; with only a rename, the statement reads
                ' UPDATE tblValueBased SET strValueBased = @SQstrValueBased WHERE strValueBased =
                ' @SQstrOldValueBased.
                command1.Parameters.AddWithValue("@SQstrValueBased", txtName.Text)

                If StrComp(CStr(txtName.Tag), txtName.Text, CompareMethod.Text) <> 0 Then

                    If commandtext2.Length > 0 Then commandtext2 += ","
                    commandtext2 += " strValueBased = @SQstrValueBased"
                    command1.Parameters.AddWithValue("@SQstrOldValueBased", CStr(txtName.Tag))

                    commandtext2 += " WHERE strValueBased = @SQstrOldValueBased"

                Else

                    commandtext2 += " WHERE strValueBased = @SQstrValueBased"

                End If

                command1.CommandText = commandtext1 & commandtext2
                command1.ExecuteNonQuery()

            End If


            ' Period and line rows are written only while an editor mode is set.
            If tsDetails.Tag <> "" Then

                ' Each save in the editor, Edit included, stores the period under a fresh Guid.
                Dim uidValueBasedID As Guid = Guid.NewGuid

                'Add Details

                If tsDetails.Tag = "Edit" Then

                    ' Edit removes the period row being replaced, found by the Guid in the
                    ' selected list row.
                    Dim command2 As New SqlCommand("DELETE FROM tblValueBasedPricing WHERE uidValueBasedID = @SQuidValueBasedID", cn, transaction)
                    command2.Parameters.AddWithValue("@SQuidValueBasedID", flxValueBased.Item(flxValueBased.RowSel, 4))
                    command2.ExecuteNonQuery()

                End If

                Dim command3 As New SqlCommand("INSERT INTO tblValueBasedPricing VALUES " &
                                               "(@SQuidValueBasedID, @SQstrValueBased, @SQdteStartDate, @SQdteFinishDate, @SQbitInactive)", cn, transaction)
                command3.Parameters.AddWithValue("@SQuidValueBasedID", uidValueBasedID)
                command3.Parameters.AddWithValue("@SQstrValueBased", txtName.Text)
                command3.Parameters.AddWithValue("@SQdteStartDate", dtpStart.Value)
                command3.Parameters.AddWithValue("@SQdteFinishDate", dtpEnd.Value)
                command3.Parameters.AddWithValue("@SQbitInactive", chkInactiveType.Checked)
                command3.ExecuteNonQuery()

                ' One command is reused for all three kinds of line, with its parameters cleared
                ' for each row. Line numbers restart at 1 in each grid, and intType tells bands,
                ' inclusions and exclusions apart.
                Dim command4 As New SqlCommand("INSERT INTO tblValueBasedPricingDT VALUES (@SQuidValueBasedID, @SQintType, @SQintLineNo, " &
                                               "@SQstrCategory, @SQdecValueFrom, @SQdecValueTo, @SQdecSpecialValue, @SQstrPartNumber)", cn, transaction)

                'Add Categories 1st

                For intC1 As Integer = 1 To flxValueBasedPricing.Rows.Count - 1

                    command4.Parameters.Clear()
                    command4.Parameters.AddWithValue("@SQuidValueBasedID", uidValueBasedID)
                    command4.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ValueBased.Cmp)
                    command4.Parameters.AddWithValue("@SQintLineNo", intC1)
                    command4.Parameters.AddWithValue("@SQstrCategory", CStr(flxValueBasedPricing.Item(intC1, 1)))
                    command4.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxValueBasedPricing.Item(intC1, 2)))
                    command4.Parameters.AddWithValue("@SQdecValueTo", CDec(flxValueBasedPricing.Item(intC1, 3)))
                    command4.Parameters.AddWithValue("@SQdecSpecialValue", CDec(flxValueBasedPricing.Item(intC1, 4)))
                    command4.Parameters.AddWithValue("@SQstrPartNumber", DBNull.Value)
                    command4.ExecuteNonQuery()

                    'If The Values Have Changed, Record It
                    If tsDetails.Tag = "Edit" Then

                        ' In Edit mode, each difference between a band and the values loaded into
                        ' columns 5 to 8 adds a tracking row, stamped with the user and server
                        ' time under the new Guid. A changed category, From, To or special value
                        ' each produce their own row holding the old and new values.
                        Dim command6 As New SqlCommand("INSERT INTO tblValueBasedTracking (strValueBased,dteUpdatedDate,strUserName,intType,strCategoryFrom,strCategoryTo,decSpecialValueFrom,decSpecialValueTo,decValueFrom,decValueTo,uidValueBasedID) " &
                                                       "VALUES (@SQstrValueBased,GetDate(),@SQstrUserName,@SQintType,@SQstrCategoryFrom,@SQstrCategoryTo,@SQdecSpecialValueFrom,@SQdecSpecialValueTo,@SQdecValueFrom,@SQdecValueTo,@SQuidValueBasedID)", cn, transaction)

                        If Not CStr(flxValueBasedPricing.Item(intC1, 1)) = CStr(flxValueBasedPricing.Item(intC1, 8)) Then

                            command6.Parameters.Clear()
                            command6.Parameters.AddWithValue("@SQstrValueBased", txtName.Text)
                            command6.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            command6.Parameters.AddWithValue("@SQuidValueBasedID", uidValueBasedID)
                            command6.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ValueBasedTracking.ValueToEdit)
                            ' A band added in the editor has no loaded category in column 8, so
                            ' its old category is logged as null.
                            If flxValueBasedPricing.Item(intC1, 8) Is Nothing Then
                                command6.Parameters.AddWithValue("@SQstrCategoryFrom", DBNull.Value)
                            Else
                                command6.Parameters.AddWithValue("@SQstrCategoryFrom", CStr(flxValueBasedPricing.Item(intC1, 8)))
                            End If

                            command6.Parameters.AddWithValue("@SQstrCategoryTo", CStr(flxValueBasedPricing.Item(intC1, 1)))

                            command6.Parameters.AddWithValue("@SQdecSpecialValueFrom", 0D)
                            command6.Parameters.AddWithValue("@SQdecSpecialValueTo", 0D)
                            command6.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxValueBasedPricing.Item(intC1, 2)))
                            command6.Parameters.AddWithValue("@SQdecValueTo", CDec(flxValueBasedPricing.Item(intC1, 3)))
                            command6.ExecuteNonQuery()

                        End If

                        ' A changed From logs the loaded From as decValueFrom and the current From
                        ' as decValueTo, with the special values zeroed.
                        If Not CDec(flxValueBasedPricing.Item(intC1, 2)) = CDec(flxValueBasedPricing.Item(intC1, 6)) Then

                            command6.Parameters.Clear()
                            command6.Parameters.AddWithValue("@SQstrValueBased", txtName.Text)
                            command6.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            command6.Parameters.AddWithValue("@SQuidValueBasedID", uidValueBasedID)
                            command6.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ValueBasedTracking.ValueFromEdit)
                            command6.Parameters.AddWithValue("@SQstrCategoryFrom", CStr(flxValueBasedPricing.Item(intC1, 1)))
                            command6.Parameters.AddWithValue("@SQstrCategoryTo", CStr(flxValueBasedPricing.Item(intC1, 1)))
                            command6.Parameters.AddWithValue("@SQdecSpecialValueFrom", 0D)
                            command6.Parameters.AddWithValue("@SQdecSpecialValueTo", 0D)
                            command6.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxValueBasedPricing.Item(intC1, 6)))
                            command6.Parameters.AddWithValue("@SQdecValueTo", CDec(flxValueBasedPricing.Item(intC1, 2)))
                            command6.ExecuteNonQuery()

                        End If

                        If Not CDec(flxValueBasedPricing.Item(intC1, 3)) = CDec(flxValueBasedPricing.Item(intC1, 7)) Then

                            command6.Parameters.Clear()
                            command6.Parameters.AddWithValue("@SQstrValueBased", txtName.Text)
                            command6.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            command6.Parameters.AddWithValue("@SQuidValueBasedID", uidValueBasedID)
                            command6.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ValueBasedTracking.ValueToEdit)
                            command6.Parameters.AddWithValue("@SQstrCategoryFrom", CStr(flxValueBasedPricing.Item(intC1, 1)))
                            command6.Parameters.AddWithValue("@SQstrCategoryTo", CStr(flxValueBasedPricing.Item(intC1, 1)))
                            command6.Parameters.AddWithValue("@SQdecSpecialValueFrom", 0D)
                            command6.Parameters.AddWithValue("@SQdecSpecialValueTo", 0D)
                            command6.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxValueBasedPricing.Item(intC1, 7)))
                            command6.Parameters.AddWithValue("@SQdecValueTo", CDec(flxValueBasedPricing.Item(intC1, 3)))
                            command6.ExecuteNonQuery()

                        End If

                        ' A changed special value logs its old and new values alongside the band's
                        ' current From and To.
                        If Not CDec(flxValueBasedPricing.Item(intC1, 4)) = CDec(flxValueBasedPricing.Item(intC1, 5)) Then

                            command6.Parameters.Clear()
                            command6.Parameters.AddWithValue("@SQstrValueBased", txtName.Text)
                            command6.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            command6.Parameters.AddWithValue("@SQuidValueBasedID", uidValueBasedID)
                            command6.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ValueBasedTracking.SpecialValueEdit)
                            command6.Parameters.AddWithValue("@SQstrCategoryFrom", CStr(flxValueBasedPricing.Item(intC1, 1)))
                            command6.Parameters.AddWithValue("@SQstrCategoryTo", CStr(flxValueBasedPricing.Item(intC1, 1)))
                            command6.Parameters.AddWithValue("@SQdecSpecialValueFrom", CDec(flxValueBasedPricing.Item(intC1, 5)))
                            command6.Parameters.AddWithValue("@SQdecSpecialValueTo", CDec(flxValueBasedPricing.Item(intC1, 4)))
                            command6.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxValueBasedPricing.Item(intC1, 2)))
                            command6.Parameters.AddWithValue("@SQdecValueTo", CDec(flxValueBasedPricing.Item(intC1, 3)))
                            command6.ExecuteNonQuery()

                        End If

                    End If

                Next

                'Inclusions
                For intC2 As Integer = 1 To flxValueBasedIncl.Rows.Count - 1

                    ' Inclusion and exclusion lines store the part number and the category from
                    ' column 6, with every amount zero.
                    command4.Parameters.Clear()
                    command4.Parameters.AddWithValue("@SQuidValueBasedID", uidValueBasedID)
                    command4.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ValueBased.Incl)
                    command4.Parameters.AddWithValue("@SQintLineNo", intC2)
                    command4.Parameters.AddWithValue("@SQstrCategory", CStr(flxValueBasedIncl.Item(intC2, 6)))
                    command4.Parameters.AddWithValue("@SQdecValueFrom", 0D)
                    command4.Parameters.AddWithValue("@SQdecValueTo", 0D)
                    command4.Parameters.AddWithValue("@SQdecSpecialValue", 0D)
                    command4.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxValueBasedIncl.Item(intC2, 1)))
                    command4.ExecuteNonQuery()

                Next

                'Exclusions
                For intC2 As Integer = 1 To flxValueBasedExcl.Rows.Count - 1

                    command4.Parameters.Clear()
                    command4.Parameters.AddWithValue("@SQuidValueBasedID", uidValueBasedID)
                    command4.Parameters.AddWithValue("@SQintType", mEntEnums.PL_ValueBased.Excl)
                    command4.Parameters.AddWithValue("@SQintLineNo", intC2)
                    command4.Parameters.AddWithValue("@SQstrCategory", CStr(flxValueBasedExcl.Item(intC2, 6)))
                    command4.Parameters.AddWithValue("@SQdecValueFrom", 0D)
                    command4.Parameters.AddWithValue("@SQdecValueTo", 0D)
                    command4.Parameters.AddWithValue("@SQdecSpecialValue", 0D)
                    command4.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxValueBasedExcl.Item(intC2, 1)))
                    command4.ExecuteNonQuery()

                Next

            End If


            ' The Tags now match the saved values, so a later save only updates what changes after
            ' this point.
            txtName.Tag = txtName.Text
            txtDescription.Tag = txtDescription.Text
            chkInactive.Tag = chkInactive.Checked
            gbApplySpecialPrice.Tag = optVolumeBased.Checked
            gbApplyTax.Tag = optTaxExcl.Checked

            ' Commit comes last so a failure in any insert, delete or tracking row also undoes the
            ' header change.
            transaction.Commit()

        Catch ex As Exception

            Try
                ' Rollback is skipped when no transaction was started, and its own failure is
                ' ignored so the original error is the one shown.
                If transaction IsNot Nothing Then transaction.Rollback()
            Catch

            End Try

            ErrorDialog.Show(ex, Me, False)

            bolSaveFailed = True

            ' Leaving here skips the reset to the list view, so the user stays in the editor with
            ' the entered data.
            Exit Sub

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

        ' Clearing the mode and calling RefreshDetails returns the form to the list layout.
        tsDetails.Tag = ""
        RefreshDetails()

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Appends a blank band to flxValueBasedPricing unless one is already open for input, so the
    ''' user has a row to type in.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()

        'Validate The Values Grid, Search For A Blank Line To Add
        Try

            'Search For Blank Line
            Dim intC1 As Integer = 0

            ' And binds tighter than Or here, so a row counts as open when it has no category and
            ' zero From and To, or when its To alone is zero. With bands 0 to 100 and 100.01 to
            ' 200 nothing is open and a row is added, while a row still at To 0 stops the search.
            For intC1 = 1 To flxValueBasedPricing.Rows.Count - 1

                'Validate
                If Len(CStr(flxValueBasedPricing.Item(intC1, 1))) = 0 And CDec(flxValueBasedPricing.Item(intC1, 2)) = 0 And CDec(flxValueBasedPricing.Item(intC1, 3)) = 0 Or _
                CDec(flxValueBasedPricing.Item(intC1, 3)) = 0 Then
                    Exit Sub
                End If

            Next

            'AddNew
            flxValueBasedPricing.Rows.Count += 1

            'Scroll To The New Row
            flxValueBasedPricing.ShowCell(flxValueBasedPricing.Rows.Count - 1, 0)

            ' The new row's From, To and special value start at zero, which also makes it count as
            ' open on the next call.
            flxValueBasedPricing.Item(flxValueBasedPricing.Rows.Count - 1, 2) = 0D
            flxValueBasedPricing.Item(flxValueBasedPricing.Rows.Count - 1, 3) = 0D
            flxValueBasedPricing.Item(flxValueBasedPricing.Rows.Count - 1, 4) = 0D

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

    ''' <summary>
    ''' Opening mode passed to the constructor; this form tests only New and Copy by name, and Edit
    ''' follows the default paths.
    ''' </summary>
    Friend Enum ValueBased

        ValueBasedNew = 0
        ValueBasedEdit = 1
        ValueBasedCopy = 2

    End Enum

#End Region

End Class
End Namespace
