' Maintains trade discount matrices: a named header row in tblTradeDiscMatrix, dated versions in
' tblTradeDiscMatrixTypes, and per-version lines in tblTradeDiscMatrixTypesDT holding value bands
' with a discount percentage plus included and excluded part numbers. The form switches between a
' version list (flxMatrixType) and a detail editor (flxMatrix, flxMatrixIncluded,
' flxMatrixExcluded). tsDetails.Tag is the mode flag ("New", "Edit", "Copy", "Cancel" or empty)
' that RefreshDetails, RefreshForms and SaveMatrixTypes read. The Tag values of txtName,
' txtDescription, chkInactive and gbApplyDiscount hold the last saved header values, and an empty
' txtName.Tag means no header row exists yet. btnSave validates the editor, SaveMatrixTypes writes
' everything in one transaction, and RefreshMain reloads the list.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmTradeDiscountMatrix
#Region "Form Defaults"
    ''' <summary>
    ''' Fixed by the constructor. MatrixNew and MatrixCopy enable the header cleanup on cancel.
    ''' MatrixCopy also changes the key RefreshMain queries by and makes leaving txtName save the
    ''' header at once.
    ''' </summary>
    Friend TransactionType As MatrixType
    ''' <summary>
    ''' Cleared at the start of every SaveMatrixTypes call and set only in its Catch block, so
    ''' OK_Button_Click can tell whether to keep the dialog open.
    ''' </summary>
    Private mbSaveFailed As Boolean = False
    Friend Enum MatrixType
        MatrixNew
        MatrixEdit
        MatrixCopy
    End Enum

    ''' <summary>
    ''' The mode must be passed in here rather than set later, because the Load handler calls
    ''' RefreshMain, which already reads TransactionType.
    ''' </summary>
    Friend Sub New(ByVal MatrixForm As MatrixType)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'You can add any initialization after the InitializeComponent() 
        'call.
        TransactionType = MatrixForm
    End Sub


    ''' <summary>
    ''' On a cancelled close of a New or Copy dialog, removes a header row this dialog already
    ''' inserted, so an abandoned matrix name is not left behind. The header counts as inserted when
    ''' txtName.Tag is non-empty. Any other close result leaves the data untouched.
    ''' </summary>
    Private Sub frmTradeDiscountMatrix_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            ' The check uses txtName.Tag, the name as last saved, rather than txtName.Text, which
            ' the user may have changed since. VB And/Or evaluate both sides, which is harmless
            ' here.
            If (TransactionType = MatrixType.MatrixNew And txtName.Tag <> "") Or (TransactionType = MatrixType.MatrixCopy And txtName.Tag <> "") Then
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cm As SqlCommand
                    ' Only the header table is targeted. The row is matched on the saved name held
                    ' in txtName.Tag.
                    cm = New SqlCommand("DELETE FROM tblTradeDiscMatrix WHERE strMatrixType = @SQstrMatrixType", cn)
                    cm.Parameters.AddWithValue("@SQstrMatrixType", CStr(txtName.Tag))
                    cm.ExecuteNonQuery()
                Catch ex As Exception
                    ' A failed delete is reported, but the form still closes because e.Cancel is
                    ' never set.
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        ' Closing sits in its own Try with an empty Catch, so a failure while
                        ' closing cannot hide the original error or stop the form from closing.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens in list mode: tsDetails.Tag is still empty, so RefreshDetails takes its Case Else
    ''' branch. RefreshMain then loads the versions for whatever name txtName holds. Edit and Delete
    ''' follow the current user's permission flags.
    ''' </summary>
    Private Sub frmTradeDiscountMatrix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.pnlDetails.Visible = False
        btnEdit.Enabled = PL_oCurrentUser.ARMatrixTypeEdit
        btnDelete.Enabled = PL_oCurrentUser.ARMatrixTypeRemove
        RefreshDetails()
        RefreshMain()

        ' DpiX is a Single and is rounded into an Integer. Fonts are resized only when the
        ' horizontal DPI is strictly between 100 and 125. For example, 120 qualifies, while 96 and
        ' 144 do not.
        Dim DPIX As Integer
        Using g As Graphics = Me.CreateGraphics()
            DPIX = g.DpiX
            Dim DPIY As Integer = g.DpiY
        End Using

        'Change font for non-readable sections
        If 100 < DPIX And 125 > DPIX Then
            Dim slNotChangeFont As New List(Of String)
            Dim fr As New FontResize
            ' The empty list means no control is exempt from the font change.
            FontResize.ChangeFontSize(Me, slNotChangeFont)
        End If
    End Sub
#End Region

#Region "Control Rules"
    ''' <summary>
    ''' When the save fails, the dialog stays open with its data intact. When tsDetails.Tag is
    ''' empty, SaveMatrixTypes writes only header changes and no version.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Save Data
        SaveMatrixTypes()
        If mbSaveFailed Then Exit Sub

        'Change Dialog Result
        Me.DialogResult = Windows.Forms.DialogResult.OK

        'Close the Window
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting Cancel before closing is what lets FormClosing delete an unsaved header for New and
    ''' Copy dialogs.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Tag must be set before RefreshDetails, which switches panels on it. RefreshForms then
    ''' fills the editor: for "New" it lists all inventory parts.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        tsDetails.Tag = "New"
        RefreshDetails()
        RefreshForms()
    End Sub

    ''' <summary>
    ''' For "Edit", RefreshForms loads the version in the selected list row. SaveMatrixTypes later
    ''' replaces that version and writes tracking rows.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        tsDetails.Tag = "Edit"
        RefreshDetails()
        RefreshForms()
    End Sub

    ''' <summary>
    ''' Needs at least one data row, because row 0 is the grid header. Deletes the selected version
    ''' by the id held in column 4, then reloads the list.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If flxMatrixType.Rows.Count - 1 >= 1 Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cm As SqlCommand
                cm = New SqlCommand("DELETE FROM tblTradeDiscMatrixTypes WHERE uidMatrixID = @SQuidMatrixID", cn)
                ' Column 4 of flxMatrixType holds uidMatrixID, as filled by RefreshMain.
                cm.Parameters.AddWithValue("@SQuidMatrixID", flxMatrixType(flxMatrixType.RowSel, 4))
                cm.ExecuteNonQuery()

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
    ''' Like Edit, RefreshForms loads the selected version. Saving in "Copy" mode inserts it as a
    ''' new version without deleting the source or writing tracking rows.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        tsDetails.Tag = "Copy"
        RefreshDetails()
        RefreshForms()
    End Sub

    ''' <summary>
    ''' "Cancel" falls into the Case Else branch of RefreshDetails, which returns to the list. The
    ''' Tag is then emptied so a later OK does not write a version.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tsDetails.Tag = "Cancel"
        RefreshDetails()
        tsDetails.Tag = ""
    End Sub

    ''' <summary>
    ''' Validation runs in a fixed order: the date range, overlap with other versions, removal of
    ''' blank bands, then band ranges. Each failure shows a message and returns before anything is
    ''' saved.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Both dates are formatted as yyyy-MM-dd with the time dropped, and this text sorts in
            ' calendar order. Two times on the same day therefore compare as equal and pass.
            If dtpStart.Value.ToString("yyyy-MM-dd 00:00:00") > dtpEnd.Value.ToString("yyyy-MM-dd 00:00:00") Then MessageBox.Show("Start Date Cannot Be After Ending Date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
            Dim lnEditLine As Integer = 0
            ' In Edit mode the version being replaced is skipped. In New or Copy mode lnEditLine
            ' stays 0, and the loop starts at 1, so no row is skipped.
            If tsDetails.Tag = "Edit" Then lnEditLine = flxMatrixType.RowSel
            For i As Integer = 1 To flxMatrixType.Rows.Count - 1
                ' All three checks below are inclusive, so a new range that shares even one
                ' boundary day with another version is rejected.
                If i = lnEditLine Then Continue For
                'First Check That The Start Date Doesn't Overlap Again The Other Dates
                If dtpStart.Value >= CDate(flxMatrixType(i, 1)) And dtpStart.Value <= CDate(flxMatrixType(i, 2)) Then MessageBox.Show("Start Date Falls Within The Dates For Row (" & i & ")" & vbNewLine & "Start: " & CDate(flxMatrixType(i, 1)).ToString("yyyy-MM-dd") & vbNewLine & "Finish: " & CDate(flxMatrixType(i, 2)).ToString("yyyy-MM-dd"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
                If dtpEnd.Value >= CDate(flxMatrixType(i, 1)) And dtpEnd.Value <= CDate(flxMatrixType(i, 2)) Then MessageBox.Show("Finish Date Overlaps Within The Dates For Row (" & i & ")" & vbNewLine & "Start: " & CDate(flxMatrixType(i, 1)).ToString("yyyy-MM-dd") & vbNewLine & "Finish: " & CDate(flxMatrixType(i, 2)).ToString("yyyy-MM-dd"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
                ' Catches a new range that fully encloses an existing one, which neither endpoint
                ' test sees. For example, an existing range of day 10 to day 20 is enclosed by a
                ' new range of day 1 to day 30.
                If dtpStart.Value <= CDate(flxMatrixType(i, 1)) And dtpEnd.Value >= CDate(flxMatrixType(i, 2)) Then MessageBox.Show("Dates Overlap The Dates For Row (" & i & ")" & vbNewLine & "Start: " & CDate(flxMatrixType(i, 1)).ToString("yyyy-MM-dd") & vbNewLine & "Finish: " & CDate(flxMatrixType(i, 2)).ToString("yyyy-MM-dd"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
            Next
            'Check For Empty Rows
            For i As Integer = flxMatrix.Rows.Count - 1 To 1 Step -1
                ' Walks backwards so that removing a row does not shift rows not yet visited. A
                ' band counts as blank when its To and Disc columns are both 0, whatever its From
                ' is. For example, the trailing helper row with From 250.01, To 0 and Disc 0 is
                ' dropped.
                If CDec(flxMatrix(i, 2)) = 0 And CDec(flxMatrix(i, 3)) = 0 Then flxMatrix.Rows.Remove(i)
            Next
            ' Each band needs From <= To, and neither its From nor its To may fall inside another
            ' band, inclusive. For example, bands 0–100 and 100–200 fail because 100 lies in both.
            ' The second band must start at 100.01, which is the value the insert helpers produce.
            For i As Integer = 1 To flxMatrix.Rows.Count - 1
                'Make Sure Starting Value Is Always Smaller Than ending value
                If CDec(flxMatrix(i, 1)) > CDec(flxMatrix(i, 2)) Then MessageBox.Show("Matrix Failed In Row (" & i & ") - (Value From: " & Math.Round(CDec(flxMatrix(i, 1)), 2) & ") Can't Be Greater Than (Value To: " & Math.Round(CDec(flxMatrix(i, 2)), 2) & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
                'Check That We Don't Have Any Overlaps
                For j As Integer = 1 To flxMatrix.Rows.Count - 1
                    ' A band is never compared with itself.
                    If j = i Then Continue For
                    'First Make Sure That The Starting Amount Of One Row Isn't Within The Other Rows Amounts
                    If CDec(flxMatrix(i, 1)) >= CDec(flxMatrix(j, 1)) And CDec(flxMatrix(i, 1)) <= CDec(flxMatrix(j, 2)) Then MessageBox.Show("Matrix Failed In Row (" & i & ") - (Value From: " & Math.Round(CDec(flxMatrix(i, 1)), 2) & ") Overlaps Within The Values In Row (" & j & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
                    'Next Make Sure That The Ending Amount Of One Row Isn't Within The Other Rows Amounts
                    If CDec(flxMatrix(i, 2)) >= CDec(flxMatrix(j, 1)) And CDec(flxMatrix(i, 2)) <= CDec(flxMatrix(j, 2)) Then MessageBox.Show("Matrix Failed In Row (" & i & ") - (Value To: " & Math.Round(CDec(flxMatrix(i, 2)), 2) & ") Overlaps Within The Values In Row (" & j & ")", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub
                Next
            Next
            'Validations Completed We Can Now Save
            SaveMatrixTypes()
            ' Runs even after a failed save. SaveMatrixTypes has already reset the mode on
            ' success.
            RefreshMain()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The button and every keystroke both reload the list with the current text as filter.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        RefreshMain(txtSearch.Text)
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshMain(txtSearch.Text)
    End Sub

    Private Sub flxMatrixType_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxMatrixType.DoubleClick
        ' Goes through btnEdit.PerformClick, so a disabled Edit button (no permission) also blocks
        ' double-click editing.
        If flxMatrixType.Rows.Count > 1 Then btnEdit.PerformClick()
    End Sub

    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' In Copy mode, leaving a non-empty name saves the header straight away. When txtName.Tag
        ' is still empty, SaveMatrixTypes inserts a new header row under that name.
        If TransactionType = MatrixType.MatrixCopy And txtName.Text.Length > 0 Then SaveMatrixTypes()
    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, _
            txtDescription.TextChanged
        ' Re-evaluates which buttons are enabled whenever the name or description changes.
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Moves the ticked rows from the included grid to the excluded grid. FinishEditing commits a
    ''' pending tick first. Both filters are forced to Items so that no subtotal rows exist and
    ''' column 0 is the Select column, which the copy below reads by index.
    ''' </summary>
    Private Sub btnExclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExclude.Click
        flxMatrixIncluded.FinishEditing()
        cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")
        cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")
        Try
            flxMatrixIncluded.Redraw = False
            Dim lnRowCount As Integer = flxMatrixIncluded.Rows.Count - 1
            ' The For bound is evaluated once, so the loop steps back after each removal and the
            ' guard stops it. For example, with 3 rows and rows 1 and 2 ticked: row 1 moves and i
            ' returns to 0; the old row 2, now at row 1, moves the same way; the old row 3 is
            ' checked at i=1; then i=2 is greater than lnRowCount=1 and the loop exits.
            For i As Integer = 1 To lnRowCount
                If i > lnRowCount Then Exit For
                If CBool(flxMatrixIncluded(i, 0)) = True Then
                    With flxMatrixExcluded.Rows.Add
                        ' A moved row arrives unticked. The other six columns are copied in the
                        ' same order: part, description, type label, category, inactive flag, raw
                        ' type.
                        .Item(0) = False
                        .Item(1) = CStr(flxMatrixIncluded(i, 1))
                        .Item(2) = CStr(flxMatrixIncluded(i, 2))
                        .Item(3) = CStr(flxMatrixIncluded(i, 3))
                        .Item(4) = CStr(flxMatrixIncluded(i, 4))
                        .Item(5) = CBool(flxMatrixIncluded(i, 5))
                        .Item(6) = CInt(flxMatrixIncluded(i, 6))
                    End With
                    flxMatrixIncluded.RemoveItem(i)
                    i = i - 1
                    lnRowCount = lnRowCount - 1
                End If
            Next
            ' Sorted by part number, column 1, so moved rows are not left at the bottom.
            flxMatrixExcluded.Sort(SortFlags.Ascending, 1)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxMatrixIncluded.Redraw = True
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of btnExclude_Click: moves the ticked excluded rows back into the included grid,
    ''' using the same step-back loop and the same forced Items layout.
    ''' </summary>
    Private Sub btnInclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInclude.Click
        flxMatrixExcluded.FinishEditing()
        cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")
        cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")
        Try
            flxMatrixExcluded.Redraw = False
            Dim lnRowCount As Integer = flxMatrixExcluded.Rows.Count - 1
            For i As Integer = 1 To lnRowCount
                If i > lnRowCount Then Exit For
                If CBool(flxMatrixExcluded(i, 0)) = True Then
                    With flxMatrixIncluded.Rows.Add
                        .Item(0) = False
                        .Item(1) = CStr(flxMatrixExcluded(i, 1))
                        .Item(2) = CStr(flxMatrixExcluded(i, 2))
                        .Item(3) = CStr(flxMatrixExcluded(i, 3))
                        .Item(4) = CStr(flxMatrixExcluded(i, 4))
                        .Item(5) = CBool(flxMatrixExcluded(i, 5))
                        .Item(6) = CInt(flxMatrixExcluded(i, 6))
                    End With
                    flxMatrixExcluded.RemoveItem(i)
                    i = i - 1
                    lnRowCount = lnRowCount - 1
                End If
            Next
            flxMatrixIncluded.Sort(SortFlags.Ascending, 1)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxMatrixExcluded.Redraw = True
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 groups by category and index 1 is the flat item list. Returns early when Items is
    ''' selected and the grid is already in item layout, with Select as column 0.
    ''' </summary>
    Private Sub cboFilterInclude_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFilterInclude.SelectedIndexChanged
        If cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items") And flxMatrixIncluded.Cols(0).Name = "Select" Then Exit Sub
        Try
            flxMatrixIncluded.Redraw = False
            Select Case cboFilterInclude.SelectedIndex
                Case 0 'Category
                    ' The category layout moves Category and Type to the front and adds a group
                    ' header row above each category's data. Column 0 is the grouping key, and the
                    ' caption "Total {0}" shows the category value. The first two columns are
                    ' frozen and the tree is shown at level 1.
                    flxMatrixIncluded.Cols("Category").Move(0)
                    flxMatrixIncluded.Cols("Type").Move(1)
                    flxMatrixIncluded.Cols("Select").Move(2)
                    flxMatrixIncluded.Cols("Number").Move(3)
                    flxMatrixIncluded.Cols("Description").Move(4)
                    flxMatrixIncluded.Subtotal(AggregateEnum.Clear)
                    flxMatrixIncluded.SubtotalPosition = SubtotalPositionEnum.AboveData
                    Dim st As C1.Win.C1FlexGrid.CellStyle
                    flxMatrixIncluded.Tree.Column = 0
                    flxMatrixIncluded.Tree.Style = TreeStyleFlags.CompleteLeaf
                    st = flxMatrixIncluded.Styles(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal0)
                    st.BackColor = Color.LightSkyBlue
                    st.ForeColor = Color.Black
                    st.Font = New Font(Font, FontStyle.Bold)
                    ' AggregateEnum.None produces header rows without totals. These rows sit among
                    ' the data, which is why every routine that reads rows by index first resets
                    ' the combo to Items.
                    flxMatrixIncluded.Subtotal(AggregateEnum.None, 0, 0, flxMatrixIncluded.Cols(0).SafeIndex, "Total {0}")
                    flxMatrixIncluded.Cols.Fixed = 2
                    flxMatrixIncluded.Tree.Show(1)
                Case 1 'Items
                    ' Restores the Select, Number, Description, Type, Category order that row
                    ' copying and saving read by index, clears the group rows and unfreezes the
                    ' columns.
                    flxMatrixIncluded.Cols("Select").Move(0)
                    flxMatrixIncluded.Cols("Number").Move(1)
                    flxMatrixIncluded.Cols("Description").Move(2)
                    flxMatrixIncluded.Cols("Type").Move(3)
                    flxMatrixIncluded.Cols("Category").Move(4)
                    flxMatrixIncluded.Subtotal(AggregateEnum.Clear)
                    flxMatrixIncluded.Cols.Fixed = 0
            End Select

            flxMatrixIncluded.Redraw = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
        ' Runs even when re-laying out the grid failed.
        flxMatrixIncluded.AutoSizeRows()
    End Sub

    ''' <summary>
    ''' Mirror of cboFilterInclude_SelectedIndexChanged, applied to the excluded grid.
    ''' </summary>
    Private Sub cboFilterExclude_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFilterExclude.SelectedIndexChanged
        If cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items") And flxMatrixExcluded.Cols(0).Name = "Select" Then Exit Sub
        Try
            flxMatrixExcluded.Redraw = False
            Select Case cboFilterExclude.SelectedIndex
                Case 0 'Category
                    flxMatrixExcluded.Cols("Category").Move(0)
                    flxMatrixExcluded.Cols("Type").Move(1)
                    flxMatrixExcluded.Cols("Select").Move(2)
                    flxMatrixExcluded.Cols("Number").Move(3)
                    flxMatrixExcluded.Cols("Description").Move(4)
                    flxMatrixExcluded.Subtotal(AggregateEnum.Clear)
                    flxMatrixExcluded.SubtotalPosition = SubtotalPositionEnum.AboveData
                    Dim st As C1.Win.C1FlexGrid.CellStyle
                    flxMatrixExcluded.Tree.Column = 0
                    flxMatrixExcluded.Tree.Style = TreeStyleFlags.CompleteLeaf
                    st = flxMatrixExcluded.Styles(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal0)
                    st.BackColor = Color.LightSkyBlue
                    st.ForeColor = Color.Black
                    st.Font = New Font(Font, FontStyle.Bold)
                    flxMatrixExcluded.Subtotal(AggregateEnum.None, 0, 0, flxMatrixExcluded.Cols(0).SafeIndex, "Total {0}")
                    flxMatrixExcluded.Cols.Fixed = 2
                    flxMatrixExcluded.Tree.Show(1)
                Case 1 'Items
                    flxMatrixExcluded.Cols("Select").Move(0)
                    flxMatrixExcluded.Cols("Number").Move(1)
                    flxMatrixExcluded.Cols("Description").Move(2)
                    flxMatrixExcluded.Cols("Type").Move(3)
                    flxMatrixExcluded.Cols("Category").Move(4)
                    flxMatrixExcluded.Subtotal(AggregateEnum.Clear)
                    flxMatrixExcluded.Cols.Fixed = 0
            End Select

            flxMatrixExcluded.Redraw = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
        flxMatrixExcluded.AutoSizeRows()
    End Sub

    Private Sub flxMatrix_AfterDeleteRow(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMatrix.AfterDeleteRow
        ' When the last band is deleted, a starter band with From 0 is added back. When exactly
        ' one band remains, it is selected.
        If flxMatrix.Rows.Count = 1 Then ValidateGridAddNewIfNeeded()
        If flxMatrix.Rows.Count = 2 Then flxMatrix.Select(1, 1, True)
    End Sub

    ''' <summary>
    ''' Only columns 1–3 (From, To, Disc) are edited. Columns 4–6 hold the values loaded from the
    ''' database, which SaveMatrixTypes compares for change tracking.
    ''' </summary>
    Private Sub flxMatrix_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMatrix.AfterEdit
        'Frozen Columns
        If e.Col > 3 Then
            Exit Sub
        Else
            'First Make Sure No Negative Values Are Allowed
            If CDec(flxMatrix(e.Row, e.Col)) < 0 Then flxMatrix(e.Row, e.Col) = CDec(flxMatrix(e.Row, e.Col)) * -1
            ' Adds a blank trailing band once every band has a non-zero To.
            ValidateGridAddNewIfNeeded()
        End If
    End Sub

    Private Sub InsertRowAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        flxMatrix.Rows.Insert(flxMatrix.Row)
        flxMatrix.Select(flxMatrix.Row - 1, 1, True)
        ' A new band starts 0.01 above the To of the band above it, so a row below a band ending
        ' at 500 starts at 500.01. The first row starts at 0. To and Disc start at 0, which marks
        ' the row as blank for btnSave.
        If flxMatrix.Row > 1 Then flxMatrix(flxMatrix.Row, 1) = CDec(flxMatrix(flxMatrix.Row - 1, 2)) + 0.01 Else flxMatrix(flxMatrix.Row, 1) = 0D
        flxMatrix(flxMatrix.Row, 2) = 0D
        flxMatrix(flxMatrix.Row, 3) = 0D
    End Sub

    ''' <summary>
    ''' Same as inserting above, but the new row goes under the current one. Its From follows the To
    ''' of the row above it.
    ''' </summary>
    Private Sub InsertRowBelowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowBelowToolStripMenuItem.Click
        flxMatrix.Rows.Insert(flxMatrix.Row + 1)
        flxMatrix.Select(flxMatrix.Row + 1, 1, True)
        If flxMatrix.Row > 1 Then flxMatrix(flxMatrix.Row, 1) = CDec(flxMatrix(flxMatrix.Row - 1, 2)) + 0.01 Else flxMatrix(flxMatrix.Row, 1) = 0D
        flxMatrix(flxMatrix.Row, 2) = 0D
        flxMatrix(flxMatrix.Row, 3) = 0D
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        ' Row 0 is the header, so the command acts only when a data row is current. A starter band
        ' is re-added if no bands remain.
        If flxMatrix.Row >= 1 Then
            flxMatrix.Rows.Remove(flxMatrix.Row)
            If flxMatrix.Rows.Count = 1 Then ValidateGridAddNewIfNeeded()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Re-evaluates which buttons are enabled when the header's inactive flag changes.
        GoodToGo()
    End Sub
#End Region

#Region "Procedures and Functions"
    ''' <summary>
    ''' The details toolbar and OK need both a name and a description. Len treats an empty box as 0.
    ''' Copy also needs at least one version row to copy from.
    ''' </summary>
    Private Sub GoodToGo()
        If Len(txtName.Text) > 0 And Len(txtDescription.Text) > 0 Then
            tsDetails.Enabled = True
            OK_Button.Enabled = True
            If flxMatrixType.Rows.Count - 1 < 1 Then btnCopy.Enabled = False Else btnCopy.Enabled = True
        Else
            tsDetails.Enabled = False
            OK_Button.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Resets both dates to the session date, then shows either the detail editor ("New", "Edit",
    ''' "Copy") or the list (anything else, including an empty or "Cancel" Tag). The toolbar is
    ''' hidden while its items change. The call at the end guarantees the band grid has an editable
    ''' trailing row.
    ''' </summary>
    Private Sub RefreshDetails()
        Me.dtpStart.Value = mSysVariables.dteSessionDate
        Me.dtpEnd.Value = mSysVariables.dteSessionDate

        tsDetails.Hide()
        Select Case tsDetails.Tag
            Case "New", "Edit", "Copy"
                'Label Editing Buttons Visible = False
                Me.btnNew.Visible = False
                Me.btnEdit.Visible = False
                Me.btnDelete.Visible = False
                Me.btnCopy.Visible = False
                Me.ToolStripSeparator1.Visible = False
                Me.ToolStripSeparator2.Visible = False
                Me.ToolStripSeparator5.Visible = False
                Me.lblSearch.Visible = False
                Me.txtSearch.Visible = False
                Me.btnSearch.Visible = False

                'Label Saving Buttons Visible = True
                Me.btnSave.Visible = True
                Me.btnCancel.Visible = True

                'Set Defaults
                cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")
                cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")

                'Label Saving Panels Visible = True
                pnlBottom.Enabled = False
                pnlMain.Visible = False
                pnlDetails.Dock = DockStyle.Fill
                pnlDetails.Visible = True
            Case Else
                'Label Saving Buttons Visible = False
                Me.btnSave.Visible = False
                Me.btnCancel.Visible = False

                'Label Editing Buttons Visible = True
                Me.btnNew.Visible = True
                Me.btnEdit.Visible = True
                Me.btnDelete.Visible = True
                Me.btnCopy.Visible = True
                Me.ToolStripSeparator1.Visible = True
                Me.ToolStripSeparator2.Visible = True
                Me.ToolStripSeparator5.Visible = True
                Me.lblSearch.Visible = True
                Me.txtSearch.Visible = True
                Me.btnSearch.Visible = True


                'Label Saving Panels Visible = False
                pnlBottom.Enabled = True
                pnlDetails.Visible = False
                pnlMain.Dock = DockStyle.Fill
                pnlMain.Visible = True
        End Select
        tsDetails.Show()
        ValidateGridAddNewIfNeeded()
    End Sub

    Private Sub RefreshMain(Optional ByVal SearchText As String = "")
        ' In a detail mode with search text present, the method only clears the text. That fires
        ' txtSearch_TextChanged, which calls this method again with "" and reloads the list
        ' unfiltered.
        If tsDetails.Tag <> "" And txtSearch.Text.Length > 0 Then txtSearch.Text = "" : Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Setting Count to 1 keeps only the header row.
            flxMatrixType.Rows.Count = 1
            flxMatrixType.Redraw = False
            Dim cm As New SqlCommand
            Dim strComm As String = ""

            cm.Connection = cn
            strComm = "SELECT uidMatrixID, dteStartDate, dteFinishDate, bitInactive FROM tblTradeDiscMatrixTypes WHERE strMatrixType = @SQstrMatrixType "
            If SearchText.Length > 0 Then
                ' The search text is matched as a substring against both dates in SQL style 103
                ' (dd/mm/yyyy) and against the words Active/Inactive. For example, "Inact" lists
                ' only inactive versions. The text is passed as a parameter, not spliced in.
                strComm = strComm & "AND (CONVERT(nvarchar(20), dteStartDate, 103) LIKE '%' + @SQSearch + '%' OR " & _
                                    "CONVERT(nvarchar(20), dteFinishDate, 103) LIKE '%' + @SQSearch + '%' OR " & _
                                    "CASE WHEN bitInactive = 1 THEN 'Inactive' ELSE 'Active' END LIKE '%' + @SQSearch + '%') "
                cm.Parameters.AddWithValue("@SQSearch", SearchText)

            End If
            strComm = strComm & "ORDER BY dteStartDate"
            ' In Copy mode with an empty name box, versions are looked up by the name saved in
            ' txtName.Tag. Otherwise the name currently typed is used.
            If TransactionType = MatrixType.MatrixCopy And txtName.Text.Length = 0 Then cm.Parameters.AddWithValue("@SQstrMatrixType", CStr(txtName.Tag)) Else cm.Parameters.AddWithValue("@SQstrMatrixType", txtName.Text)
            cm.CommandText = strComm

            Using dr As SqlDataReader = cm.ExecuteReader
                Do While dr.Read = True
                    With flxMatrixType.Rows.Add
                        ' List columns: 1 start date, 2 finish date (kept as text and converted
                        ' back with CDate where used), 3 status text, 4 version id, 5 inactive
                        ' flag.
                        .Item(1) = CDate(dr(1))
                        .Item(2) = CStr(dr(2))
                        If CBool(dr(3)) = False Then .Item(3) = "Active" Else .Item(3) = "Inactive"
                        .Item(4) = dr(0)
                        .Item(5) = CBool(dr(3))
                    End With
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxMatrixType.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        flxMatrixType.AutoSizeRows()
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Empties all three editor grids, then fills them. "New" lists inventory parts. Edit and Copy
    ''' load the selected version's dates, flag and detail lines. Redraw is suspended during the
    ''' load and restored in Finally.
    ''' </summary>
    Private Sub RefreshForms()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            flxMatrix.Rows.Count = 1
            flxMatrixIncluded.Rows.Count = 1
            flxMatrixExcluded.Rows.Count = 1
            flxMatrix.Redraw = False
            flxMatrixIncluded.Redraw = False
            flxMatrixExcluded.Redraw = False
            If tsDetails.Tag = "New" Then
                ' Seeds the starter band with From 0 before the part lists are filled.
                ValidateGridAddNewIfNeeded()
                ' Lists parts with bitOtherCmp = 0 in part-number order. intType 1, 4 and 5 get
                ' labels and every other type shows UNKNOWN. Active parts start as included and
                ' inactive parts as excluded.
                Dim cm As SqlCommand = New SqlCommand("SELECT strPartNumber, strDesc, intType, CASE intType WHEN 1 THEN 'INVENTORY' WHEN 4 THEN 'SERVICES' WHEN 5 THEN 'JOURNAL' ELSE 'UNKNOWN' END As Type, ISNULL(strCategory,'') As Category, bitInactive " & _
                                                      "FROM tblInv " & _
                                                      "WHERE tblInv.bitOtherCmp = 0 " & _
                                                      "ORDER BY strPartNumber", cn)
                Using dr As SqlDataReader = cm.ExecuteReader
                    Do While dr.Read = True
                        If CBool(dr(5)) = False Then
                            With flxMatrixIncluded.Rows.Add
                                .Item(0) = False
                                .Item(1) = CStr(dr(0))
                                .Item(2) = CStr(dr(1))
                                .Item(3) = CStr(dr(3))
                                .Item(4) = CStr(dr(4))
                                .Item(5) = CBool(dr(5))
                                .Item(6) = CInt(dr(2))
                            End With
                        Else
                            With flxMatrixExcluded.Rows.Add
                                .Item(0) = False
                                .Item(1) = CStr(dr(0))
                                .Item(2) = CStr(dr(1))
                                .Item(3) = CStr(dr(3))
                                .Item(4) = CStr(dr(4))
                                .Item(5) = CBool(dr(5))
                                .Item(6) = CInt(dr(2))
                            End With
                        End If
                    Loop
                    dr.Close()
                End Using
            Else
                ' Reads the selected list row, so a data row must be selected. Column 2's text is
                ' converted back to a date here.
                dtpStart.Value = flxMatrixType(flxMatrixType.RowSel, 1)
                dtpEnd.Value = flxMatrixType(flxMatrixType.RowSel, 2)
                chkInactiveType.Checked = flxMatrixType(flxMatrixType.RowSel, 5)

                ' The LEFT JOIN keeps lines whose part is no longer in inventory, giving them an
                ' empty description, type 0 and UNKNOWN. Ordering by type and then intLineNo
                ' restores the saved grid order.
                Dim cm As SqlCommand = New SqlCommand("SELECT DTL.intType, DTL.decValueFrom, DTL.decValueTo, DTL.decDiscPerc, ISNULL(DTL.strPartNumber,''), ISNULL(INV.strDesc,''), ISNULL(INV.intType,0), CASE ISNULL(INV.intType,0) WHEN 1 THEN 'INVENTORY' WHEN 4 THEN 'SERVICES' WHEN 5 THEN 'JOURNAL' ELSE 'UNKNOWN' END, ISNULL(INV.strCategory,''), ISNULL(INV.bitInactive,0) " & _
                                                     "FROM tblTradeDiscMatrixTypesDT AS DTL LEFT JOIN tblInv AS INV ON DTL.strPartNumber = INV.strPartNumber " & _
                                                     "WHERE DTL.uidMatrixID = @SQuidMatrixID " & _
                                                     "ORDER BY DTL.intType, DTL.intLineNo", cn)
                cm.Parameters.AddWithValue("@SQuidMatrixID", flxMatrixType(flxMatrixType.RowSel, 4))
                Using dr As SqlDataReader = cm.ExecuteReader
                    Do While dr.Read = True
                        Select Case CInt(dr(0))
                            Case mEntEnums.PL_MatrixTypes.None
                                With flxMatrix.Rows.Add
                                    .Item(1) = CDec(dr(1))
                                    .Item(2) = CDec(dr(2))
                                    .Item(3) = CDec(dr(3))
                                    ' Columns 4–6 keep the loaded discount, From and To as
                                    ' originals. Only Edit mode later compares against them to
                                    ' write tracking rows.
                                    .Item(4) = CDec(dr(3))
                                    .Item(5) = CDec(dr(1))
                                    .Item(6) = CDec(dr(2))
                                End With
                            Case mEntEnums.PL_MatrixTypes.Include
                                With flxMatrixIncluded.Rows.Add
                                    .Item(0) = False
                                    .Item(1) = CStr(dr(4))
                                    .Item(2) = CStr(dr(5))
                                    .Item(3) = CStr(dr(7))
                                    .Item(4) = CStr(dr(8))
                                    .Item(5) = CBool(dr(9))
                                    .Item(6) = CInt(dr(6))
                                End With
                            Case mEntEnums.PL_MatrixTypes.Exclude
                                With flxMatrixExcluded.Rows.Add
                                    .Item(0) = False
                                    .Item(1) = CStr(dr(4))
                                    .Item(2) = CStr(dr(5))
                                    .Item(3) = CStr(dr(7))
                                    .Item(4) = CStr(dr(8))
                                    .Item(5) = CBool(dr(9))
                                    .Item(6) = CInt(dr(6))
                                End With
                        End Select
                    Loop
                    dr.Close()
                End Using
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Exit Sub skips the auto-sizing below, but Finally still restores Redraw and closes
            ' cn.
            Exit Sub
        Finally
            flxMatrix.Redraw = True
            flxMatrixIncluded.Redraw = True
            flxMatrixExcluded.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        flxMatrix.AutoSizeRows()
        flxMatrixIncluded.AutoSizeRows()
        flxMatrixExcluded.AutoSizeRows()
    End Sub

    ''' <summary>
    ''' Writes everything in one transaction: the header insert (first save only), a header update
    ''' for changed fields, then, in a detail mode, a new version with its band, included and
    ''' excluded lines, plus tracking rows on Edit. On success the form returns to list mode; on
    ''' failure it rolls back, sets mbSaveFailed and keeps the editor open.
    ''' </summary>
    Private Sub SaveMatrixTypes()
        Dim cmTran As SqlTransaction = Nothing
        Dim lbHeadInserted As Boolean = False
        mbSaveFailed = False
        ' Commits pending cell edits and forces Items layout so the rows read by index below are
        ' data rows in the expected column order.
        flxMatrix.FinishEditing()
        flxMatrixIncluded.FinishEditing()
        flxMatrixExcluded.FinishEditing()
        cboFilterExclude.SelectedIndex = cboFilterExclude.FindStringExact("Items")
        cboFilterInclude.SelectedIndex = cboFilterInclude.FindStringExact("Items")
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmTran = cn.BeginTransaction
            ' Inserts the header only when no saved name exists yet. Copying the current values
            ' into the Tags afterwards makes the change check below find no difference for this
            ' save.
            If CStr(txtName.Tag) = "" Then
                ' The INSERT has no column list, so the values must follow the table's column
                ' order.
                Dim cm As SqlCommand = New SqlCommand("INSERT INTO tblTradeDiscMatrix " & _
                                                              "VALUES (@SQstrMatrixType, @SQstrDesc, @SQbitInactive, @SQbitApplyDisc, GetDate())", cn, cmTran)
                cm.Parameters.AddWithValue("@SQstrMatrixType", txtName.Text)
                cm.Parameters.AddWithValue("@SQstrDesc", txtDescription.Text)
                cm.Parameters.AddWithValue("@SQbitInactive", chkInactive.Checked)
                cm.Parameters.AddWithValue("@SQbitApplyDisc", optInclItemsOnly.Checked)
                cm.ExecuteNonQuery()
                lbHeadInserted = True
                txtName.Tag = txtName.Text
                txtDescription.Tag = txtDescription.Text
                chkInactive.Tag = chkInactive.Checked
                gbApplyDiscount.Tag = optInclItemsOnly.Checked
            End If

            ' Compares the saved Tags with the current values case-insensitively; flags are
            ' compared as "True"/"False" text. Renaming "abc" to "ABC" is therefore not seen as a
            ' change. When this condition holds, at least one SET item is always added below.
            If StrComp(CStr(txtName.Tag), txtName.Text, Microsoft.VisualBasic.CompareMethod.Text) <> 0 Or _
               StrComp(CStr(txtDescription.Tag), txtDescription.Text, CompareMethod.Text) <> 0 Or _
               StrComp(CStr(CBool(chkInactive.Tag)), chkInactive.Checked, CompareMethod.Text) <> 0 Or _
               StrComp(CStr(CBool(gbApplyDiscount.Tag)), optInclItemsOnly.Checked, CompareMethod.Text) <> 0 Then
                Dim cm As New SqlCommand
                Dim strCommUpdate As String = "UPDATE tblTradeDiscMatrix SET"
                Dim strCommSet As String = ""
                cm.Connection = cn
                cm.Transaction = cmTran
                If StrComp(CStr(txtDescription.Tag), txtDescription.Text, CompareMethod.Text) <> 0 Then
                    strCommSet = strCommSet & " strDesc = @SQstrDesc"
                    cm.Parameters.AddWithValue("@SQstrDesc", txtDescription.Text)
                End If
                If StrComp(CStr(CBool(chkInactive.Tag)), chkInactive.Checked, CompareMethod.Text) <> 0 Then
                    If strCommSet.Length > 0 Then strCommSet = strCommSet & ","
                    strCommSet = strCommSet & " bitInactive = @SQbitInactive"
                    cm.Parameters.AddWithValue("@SQbitInactive", chkInactive.Checked)
                End If
                If StrComp(CStr(CBool(gbApplyDiscount.Tag)), optInclItemsOnly.Checked, CompareMethod.Text) <> 0 Then
                    If strCommSet.Length > 0 Then strCommSet = strCommSet & ","
                    strCommSet = strCommSet & " bitApplyDisc = @SQbitApplyDisc"
                    cm.Parameters.AddWithValue("@SQbitApplyDisc", optInclItemsOnly.Checked)
                End If
                ' Always added: in a rename it carries the new name in SET, otherwise it is the
                ' WHERE key.
                cm.Parameters.AddWithValue("@SQstrMatrixType", txtName.Text)
                'Check First to see if the matrix type name changed
                If StrComp(CStr(txtName.Tag), txtName.Text, Microsoft.VisualBasic.CompareMethod.Text) <> 0 Then
                    If strCommSet.Length > 0 Then strCommSet = strCommSet & ","
                    strCommSet = strCommSet & " strMatrixType = @SQstrMatrixType"
                    cm.Parameters.AddWithValue("@SQstrOldMatrixType", CStr(txtName.Tag))
                    strCommSet = strCommSet & " WHERE strMatrixType = @SQstrOldMatrixType"
                Else 'Else just update the rest
                    strCommSet = strCommSet & " WHERE strMatrixType = @SQstrMatrixType"
                End If

                cm.CommandText = strCommUpdate & strCommSet

                cm.ExecuteNonQuery() 'update master table
            End If


            ' An empty Tag, as from OK in list mode, means header work only.
            If tsDetails.Tag <> "" Then
                ' Every save gets a fresh id, so an edited version is stored under a new
                ' uidMatrixID, and its tracking rows refer to that new id.
                Dim gID As Guid = Guid.NewGuid
                If tsDetails.Tag = "Edit" Then
                    'Delete Old Entry
                    Dim cm As SqlCommand = New SqlCommand("DELETE FROM tblTradeDiscMatrixTypes WHERE uidMatrixID = @SQuidMatrixID", cn, cmTran)
                    cm.Parameters.AddWithValue("@SQuidMatrixID", flxMatrixType(flxMatrixType.RowSel, 4))
                    cm.ExecuteNonQuery()
                End If
                'New Insert
                Dim cmHead As New SqlCommand("INSERT INTO tblTradeDiscMatrixTypes " & _
                                                                  "VALUES (@SQuidMatrixID, @SQstrMatrixType, @SQdteStartDate, @SQdteFinishDate, @SQbitInactive, GetDate())", cn, cmTran)
                cmHead.Parameters.AddWithValue("@SQuidMatrixID", gID)
                cmHead.Parameters.AddWithValue("@SQstrMatrixType", txtName.Text)
                cmHead.Parameters.AddWithValue("@SQdteStartDate", dtpStart.Value)
                cmHead.Parameters.AddWithValue("@SQdteFinishDate", dtpEnd.Value)
                ' chkInactiveType is the version's own flag, separate from the header's
                ' chkInactive.
                cmHead.Parameters.AddWithValue("@SQbitInactive", chkInactiveType.Checked)
                cmHead.ExecuteNonQuery()

                ' One command is reused for every line. Clearing its parameters before each row is
                ' required because re-adding the same names would fail.
                Dim cmDetail As New SqlCommand("INSERT INTO tblTradeDiscMatrixTypesDT " & _
                                               "VALUES (@SQuidMatrixID, @SQintType, @SQintLineNo, @SQdecValueFrom, @SQdecValueTo, @SQdecDiscPerc, @SQstrPartNumber, GetDate())", cn, cmTran)
                'Save From The Overall Matrix
                For i As Integer = 1 To flxMatrix.Rows.Count - 1
                    'New Insert
                    cmDetail.Parameters.Clear()
                    cmDetail.Parameters.AddWithValue("@SQuidMatrixID", gID)
                    cmDetail.Parameters.AddWithValue("@SQintType", mEntEnums.PL_MatrixTypes.None)
                    ' The line number is the grid row index from 1, which RefreshForms orders by
                    ' on reload.
                    cmDetail.Parameters.AddWithValue("@SQintLineNo", i)
                    cmDetail.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxMatrix(i, 1)))
                    cmDetail.Parameters.AddWithValue("@SQdecValueTo", CDec(flxMatrix(i, 2)))
                    cmDetail.Parameters.AddWithValue("@SQdecDiscPerc", CDec(flxMatrix(i, 3)))
                    ' Band lines carry no part number.
                    cmDetail.Parameters.AddWithValue("@SQstrPartNumber", DBNull.Value)
                    'Execute Insert Command
                    cmDetail.ExecuteNonQuery()

                    ' On Edit, each band's From, To and Disc are compared with the originals in
                    ' columns 5, 6 and 4, and one tracking row is written per changed field. For
                    ' example, a band loaded as 0–100 at 5% and saved as 0–150 at 7.5% writes a
                    ' ValueTo row (100→150) and a Discount row (5→7.5 over 0–150).
                    If tsDetails.Tag = "Edit" Then
                        Dim cmTracking As New SqlCommand("INSERT INTO tblTradeDiscTracking (strMatrixType,dteUpdatedDate,strUserName,intType,decDiscValueFrom,decDiscValueTo,decValueFrom,decValueTo,uidMatrixID) " & _
                                                                                    "VALUES (@SQstrMatrixType,GetDate(),@SQstrUserName,@SQintType,@SQdecDiscValueFrom,@SQdecDiscValueTo,@SQdecValueFrom,@SQdecValueTo,@SQuidMatrixID)", cn, cmTran)
                        'Check If There Is A Change
                        If CDec(flxMatrix(i, 1)) <> CDec(flxMatrix(i, 5)) Then
                            cmTracking.Parameters.Clear()
                            cmTracking.Parameters.AddWithValue("@SQstrMatrixType", txtName.Text)
                            cmTracking.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            cmTracking.Parameters.AddWithValue("@SQuidMatrixID", gID)
                            cmTracking.Parameters.AddWithValue("@SQintType", mEntEnums.PL_TradeDiscTracking.ValueFrom)
                            cmTracking.Parameters.AddWithValue("@SQdecDiscValueFrom", 0D)
                            cmTracking.Parameters.AddWithValue("@SQdecDiscValueTo", 0D)
                            cmTracking.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxMatrix(i, 5)))
                            cmTracking.Parameters.AddWithValue("@SQdecValueTo", CDec(flxMatrix(i, 1)))
                            cmTracking.ExecuteNonQuery()
                        End If

                        If CDec(flxMatrix(i, 2)) <> CDec(flxMatrix(i, 6)) Then
                            cmTracking.Parameters.Clear()
                            cmTracking.Parameters.AddWithValue("@SQstrMatrixType", txtName.Text)
                            cmTracking.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            cmTracking.Parameters.AddWithValue("@SQuidMatrixID", gID)
                            cmTracking.Parameters.AddWithValue("@SQintType", mEntEnums.PL_TradeDiscTracking.ValueTo)
                            cmTracking.Parameters.AddWithValue("@SQdecDiscValueFrom", 0D)
                            cmTracking.Parameters.AddWithValue("@SQdecDiscValueTo", 0D)
                            cmTracking.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxMatrix(i, 6)))
                            cmTracking.Parameters.AddWithValue("@SQdecValueTo", CDec(flxMatrix(i, 2)))
                            cmTracking.ExecuteNonQuery()
                        End If

                        If CDec(flxMatrix(i, 3)) <> CDec(flxMatrix(i, 4)) Then
                            cmTracking.Parameters.Clear()
                            cmTracking.Parameters.AddWithValue("@SQstrMatrixType", txtName.Text)
                            cmTracking.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            cmTracking.Parameters.AddWithValue("@SQuidMatrixID", gID)
                            cmTracking.Parameters.AddWithValue("@SQintType", mEntEnums.PL_TradeDiscTracking.Discount)
                            cmTracking.Parameters.AddWithValue("@SQdecDiscValueFrom", CDec(flxMatrix(i, 4)))
                            cmTracking.Parameters.AddWithValue("@SQdecDiscValueTo", CDec(flxMatrix(i, 3)))
                            cmTracking.Parameters.AddWithValue("@SQdecValueFrom", CDec(flxMatrix(i, 1)))
                            cmTracking.Parameters.AddWithValue("@SQdecValueTo", CDec(flxMatrix(i, 2)))
                            cmTracking.ExecuteNonQuery()
                        End If
                    End If
                Next

                'Save From The Overall Matrix INCLUDED
                For i As Integer = 1 To flxMatrixIncluded.Rows.Count - 1
                    cmDetail.Parameters.Clear()
                    cmDetail.Parameters.AddWithValue("@SQuidMatrixID", gID)
                    cmDetail.Parameters.AddWithValue("@SQintType", mEntEnums.PL_MatrixTypes.Include)
                    cmDetail.Parameters.AddWithValue("@SQintLineNo", i)
                    cmDetail.Parameters.AddWithValue("@SQdecValueFrom", 0D)
                    cmDetail.Parameters.AddWithValue("@SQdecValueTo", 0D)
                    cmDetail.Parameters.AddWithValue("@SQdecDiscPerc", 0D)
                    cmDetail.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxMatrixIncluded(i, 1)))
                    cmDetail.ExecuteNonQuery()
                Next

                'Save From The Overall Matrix EXCLUDED
                For i As Integer = 1 To flxMatrixExcluded.Rows.Count - 1
                    cmDetail.Parameters.Clear()
                    cmDetail.Parameters.AddWithValue("@SQuidMatrixID", gID)
                    cmDetail.Parameters.AddWithValue("@SQintType", mEntEnums.PL_MatrixTypes.Exclude)
                    cmDetail.Parameters.AddWithValue("@SQintLineNo", i)
                    cmDetail.Parameters.AddWithValue("@SQdecValueFrom", 0D)
                    cmDetail.Parameters.AddWithValue("@SQdecValueTo", 0D)
                    cmDetail.Parameters.AddWithValue("@SQdecDiscPerc", 0D)
                    cmDetail.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxMatrixExcluded(i, 1)))
                    cmDetail.ExecuteNonQuery()
                Next
            End If

            ' The Tags now hold the values just written, so the next change check starts from
            ' them.
            txtName.Tag = txtName.Text
            txtDescription.Tag = txtDescription.Text
            chkInactive.Tag = chkInactive.Checked
            gbApplyDiscount.Tag = optInclItemsOnly.Checked
            cmTran.Commit()

        Catch ex As Exception
            Try
                If cmTran IsNot Nothing Then cmTran.Rollback()
            Catch
            End Try
            ' The rollback removed a header inserted in this call, so the Tag is emptied and the
            ' next save inserts the header again.
            If lbHeadInserted Then txtName.Tag = ""
            mbSaveFailed = True
            ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips the reset to list mode, so the user can correct the data and
            ' retry.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Back to list mode.
        tsDetails.Tag = ""
        RefreshDetails()
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Appends a blank trailing band once every band has a non-zero To, stopping at the first row
    ''' whose To is 0. With no data rows, the loop does nothing and a band starting at 0 is added.
    ''' For example, 0–100 followed by 100.01–250 gets a new row with From 250.01.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        'Add when any row has started to be filled
        Try
            Dim lnRow As Integer = 0
            For lnRow = 1 To flxMatrix.Rows.Count - 1
                If (CDec(flxMatrix(lnRow, 1)) = 0 And CDec(flxMatrix(lnRow, 2)) = 0) Or CDec(flxMatrix(lnRow, 2)) = 0 Then Exit Sub
            Next
            'New Row
            flxMatrix.Rows.Count += 1
            ' Scrolls the new row into view.
            flxMatrix.ShowCell(flxMatrix.Rows.Count - 1, 0)
            ' More than one data row means there is a band above to continue from.
            If flxMatrix.Rows.Count - 1 > 1 Then flxMatrix(flxMatrix.Rows.Count - 1, 1) = CDec(flxMatrix(flxMatrix.Rows.Count - 2, 2)) + 0.01 Else flxMatrix(flxMatrix.Rows.Count - 1, 1) = 0D
            flxMatrix(flxMatrix.Rows.Count - 1, 2) = 0D
            flxMatrix(flxMatrix.Rows.Count - 1, 3) = 0D
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region
End Class
End Namespace
