' Splits the center-enabled lines of one journal entry across profit centers and saves the split
' as center entry rows, using the last-year tables when asked. LoadTheForm reads the journal lines
' into the list view and the oCenters model, then any saved center rows. With saved rows the form
' opens read-only with Adjust and Remove; otherwise it opens ready to record. Selecting a line
' copies its centers into the grid, edits write back through SaveFormToObject, and CalcForm
' colours the totals. Record writes every center row in one transaction, and a full-allocation
' flag can block closing.
Option Explicit On

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Every database step opens the shared connection cn if needed and closes it again in its Finally
''' block.
''' </summary>
Friend Class frmCentersAllocations
    ''' <summary>
    ''' Keeps the center picker between cell-button clicks so its tree is loaded once. It is built
    ''' with the selected line's account number, so a change of line or FormClosed disposes it, and
    ''' the next click builds a fresh one.
    ''' </summary>
    Private myForm As frmCentersPicker
    Private lngJournalEntry As Long
    ''' <summary>
    ''' When True, every query, insert and delete uses the LY tables instead of the current ones.
    ''' </summary>
    Private blnUseLastYear As Boolean
    ''' <summary>
    ''' In-memory model of the journal: one clCenterLines per list-view line, found by journal line
    ''' number, each holding that line's clCenterLine rows. The grid shows only the selected line's
    ''' rows; Record writes all of them.
    ''' </summary>
    Private oCenters As clCenters
    ''' <summary>
    ''' Set by Adjust so that Record first deletes the journal's saved center rows inside its
    ''' transaction. Without it, the new rows would be inserted beside the old ones.
    ''' </summary>
    Private blnAdjusting As Boolean = False
    ''' <summary>
    ''' While True, closing without an OK dialog result is cancelled unless oCenters passes
    ''' CheckGoodToGoUNSAFE. It is cleared after a successful save and when LoadTheForm fails, so
    ''' those paths can close.
    ''' </summary>
    Private blnCenterAllocFull As Boolean = False
    ''' <summary>
    ''' Read only by CheckAllocatedFull_LoadAllocation. There, together with the full-allocation
    ''' flag, it turns an already complete allocation into a False result.
    ''' </summary>
    Private blnCenterCalledByAuto As Boolean = False

    ''' <summary>
    ''' Only stores the arguments; nothing is read from the database until the Load event runs
    ''' LoadTheForm.
    ''' </summary>
    Public Sub New(ByVal JournalEntry As Long, _
        ByVal UseLastYear As Boolean, _
        ByVal FullCenterAllocation As Boolean, _
        ByVal SuppressNothingToDoMessages As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        lngJournalEntry = JournalEntry
        ' Must be set before any load, because it picks the table set for every later query.
        blnUseLastYear = UseLastYear

        blnCenterAllocFull = FullCenterAllocation
        blnCenterCalledByAuto = SuppressNothingToDoMessages
    End Sub

    Private Sub frmCentersAllocations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnRecord.Text = PL_NameRecord

        ' A failure inside LoadTheForm shows the error and closes the form from within this Load
        ' handler.
        Call LoadTheForm()
    End Sub

    Private Sub frmCentersAllocations_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Marks the form as closing so flxAllocations_AfterEdit skips its recalculation from here
        ' on.
        Me.Tag = "Closing"

        ' Only blocks when full allocation is required and the result is not OK.
        ' CheckAllocatedFull is tested last, so oCenters is validated only when the first two
        ' tests hold.
        If blnCenterAllocFull AndAlso Me.DialogResult <> Windows.Forms.DialogResult.OK AndAlso CheckAllocatedFull() = False Then
            MessageBox.Show("Your System Administrator has Determined that Full Allocation is Required. Please Complete the Remainder Allocations and Try Again.", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Clearing the marker lets grid edits recalculate again once the close has been
            ' cancelled.
            Me.Tag = ""

            e.Cancel = True
        End If
    End Sub

    Private Sub frmCentersAllocations_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The picker is owned by this form and kept alive between clicks, so it is released here.
        If myForm IsNot Nothing Then
            myForm.Dispose()
            myForm = Nothing
        End If
    End Sub

#Region "Regular Input Form Functions"

    ''' <summary>
    ''' Rebuilds oCenters and the whole screen from the database for lngJournalEntry. It is called
    ''' from Load and again from Remove when full allocation is required, so it resets every button
    ''' and grid state it uses.
    ''' </summary>
    Private Sub LoadTheForm()
        oCenters = New clCenters

        ' The journal number is shown as plain digits, with no formatting.
        lblJournal.Text = CStr(lngJournalEntry)

        ' Every failure in this block lands in the Catch below, which shows the error and closes
        ' the form. This includes the no-lines exception and an unsupported account type.
        Try
            '''''''''''''''''''''''''''''''''''''''''''''
            '  GET THE FORM FILLED FROM THE DATABASE  '
            '''''''''''''''''''''''''''''''''''''''''''''

            'Open cn if not open
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Clear The Form Before Loading Data
            btnAdjust.Visible = False
            ' Start in record mode with only Record visible; the branch below switches to view
            ' mode if saved center rows are found.
            btnAdjustSeperator.Visible = False
            btnRemove.Visible = False
            btnRecord.Visible = True
            btnRecordSeperator.Visible = False

            lvwJournals.Items.Clear()
            flxAllocations.AllowEditing = False
            flxAllocations.AllowDelete = False
            ' Dropping to one row clears every data row while keeping header row 0; raising it to
            ' two leaves one blank entry row.
            flxAllocations.Rows.Count = 1
            flxAllocations.Rows.Count = 2

            ' Load The Items Of The Journal Entry
            Dim cmd As New SqlClient.SqlCommand

            cmd.Connection = cn
            ' Only lines whose account allows centers and whose type is not 3 are returned, so the
            ' rows below are expected to be type 1, 2, 4 or 5.
            If blnUseLastYear = False Then
                cmd.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                    "FROM tblJournalEnt as a INNER JOIN tblAccounts as b " & _
                    "ON a.intGLNumber = b.intGLNumber " & _
                    "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"
            Else
                cmd.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                    "FROM tblJournalEntLY as a INNER JOIN tblAccountsLY as b " & _
                    "ON a.intGLNumber = b.intGLNumber " & _
                    "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
            End If
            cmd.Parameters.AddWithValue("@SQJournal", lngJournalEntry)

            ' The Using block closes the reader even when the throw below leaves it early.
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' With no allocatable lines there is nothing to split, so this throws and the
                ' Catch closes the form.
                If dr.HasRows = False Then
                    dr.Close()
                    Throw New CentersAllocationException("No amounts that are able to be allocated to a center were generated from this transaction and therefore it cannot be allocated to a profit center.")
                End If

                ' Each row fills both the list view and oCenters. List sub-items are 1 GL number,
                ' 2 description, 3 revenue, 4 expense, 5 asset or liability amount and 6 account
                ' type. Later handlers read amounts back from these texts by index.
                While dr.Read
                    Dim oLine As New clCenterLines
                    oLine.JournalLineNo = CLng(dr.Item(0))
                    Dim lstItem As ListViewItem = lvwJournals.Items.Add(CStr(dr.Item(0)))

                    oLine.AcctNumber = CStr(dr.Item(1))
                    lstItem.SubItems.Add(CStr(dr.Item(1)))
                    oLine.AcctDescription = CStr(dr.Item(2))
                    lstItem.SubItems.Add(CStr(dr.Item(2)))
                    oLine.AccountType = CInt(dr.Item(3))
                    ' The amount goes in the one column that matches its account type, and the
                    ' others show 0.00. For example, a type 5 line of 1500 shows 0.00, 1,500.00,
                    ' 0.00 and sets only Expense. Types 1 and 2 share column 5.
                    Select Case CInt(dr.Item(3))
                        Case 4
                            lstItem.SubItems.Add(Format(CDec(dr.Item(4)), "#,##0.00"))
                            lstItem.SubItems.Add("0.00")
                            lstItem.SubItems.Add("0.00")
                            oLine.Revenue = CDec(dr.Item(4))
                            oLine.Expense = 0D
                            oLine.Asset = 0D
                            oLine.Liability = 0D
                        Case 5
                            lstItem.SubItems.Add("0.00")
                            lstItem.SubItems.Add(Format(CDec(dr.Item(4)), "#,##0.00"))
                            lstItem.SubItems.Add("0.00")
                            oLine.Revenue = 0D
                            oLine.Expense = CDec(dr.Item(4))
                            oLine.Asset = 0D
                            oLine.Liability = 0D
                        Case 1
                            lstItem.SubItems.Add("0.00")
                            lstItem.SubItems.Add("0.00")
                            lstItem.SubItems.Add(Format(CDec(dr.Item(4)), "#,##0.00"))
                            oLine.Revenue = 0D
                            oLine.Expense = 0D
                            oLine.Asset = CDec(dr.Item(4))
                            oLine.Liability = 0D
                        Case 2
                            lstItem.SubItems.Add("0.00")
                            lstItem.SubItems.Add("0.00")
                            lstItem.SubItems.Add(Format(CDec(dr.Item(4)), "#,##0.00"))
                            oLine.Revenue = 0D
                            oLine.Expense = 0D
                            oLine.Asset = 0D
                            oLine.Liability = CDec(dr.Item(4))
                        ' Any other type stops the whole load through the outer Catch.
                        Case Else
                            Throw New ArgumentException("Account Type Invalid for Centers")
                    End Select
                    ' The raw type number is kept as the last sub-item so the grid handlers can
                    ' choose the parent amount without querying again.
                    lstItem.SubItems.Add(CStr(dr.Item(3)))
                    ' Lines are added in reader order; LineByJournal later finds them by line
                    ' number, not by position.
                    oCenters.Add(oLine)
                End While
                dr.Close()
            End Using

            'Now Check to see if This Was Already Allocated!
            Dim cmdDetailLoad As New SqlClient.SqlCommand
            cmdDetailLoad.Connection = cn

            ' Saved center rows for this journal, one row per saved entry, with the five level
            ' names used to rebuild the center path.
            If blnUseLastYear = False Then
                cmdDetailLoad.CommandText = _
                    "SELECT tblCenterEnt.intLineNum, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, tblCenterEnt.decAmount AS Expr1, tblCenterEnt.uidCenterID FROM tblCenterEnt INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID WHERE (tblCenterEnt.lngJourID = @SQJournal)"
            Else
                cmdDetailLoad.CommandText = _
                    "SELECT tblCenterEntLY.intLineNum, tblCentersLY.strLvl1, tblCentersLY.strLvl2, tblCentersLY.strLvl3, tblCentersLY.strLvl4, tblCentersLY.strLvl5, tblCenterEntLY.decAmount AS Expr1, tblCenterEntLY.uidCenterID FROM tblCenterEntLY INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID WHERE (tblCenterEntLY.lngJourID = @SQJournal)"
            End If

            cmdDetailLoad.Parameters.AddWithValue("@SQJournal", lngJournalEntry)

            Using dr As SqlClient.SqlDataReader = cmdDetailLoad.ExecuteReader
                ' With nothing saved, the form stays in record mode. Choosing method 1 and
                ' selecting the first line fills the grid through the combo and selection
                ' handlers.
                If dr.HasRows = False Then
                    dr.Close()
                    btnAdjust.Visible = False
                    btnAdjustSeperator.Visible = False
                    btnRemove.Visible = False
                    ' The first query returned rows, so this guard only protects against an empty
                    ' list.
                    If lvwJournals.Items.Count > 0 Then
                        cboAllocateMethod.SelectedIndex = 1
                        lvwJournals.Items(0).Selected = True
                    End If
                Else
                    ' Each saved row is attached to its journal line in oCenters, so its line
                    ' number must be one of the lines loaded above.
                    While dr.Read
                        Dim journalLineNo As Long = CLng(dr.Item(0))
                        Dim oCenterRow As New clCenterLine
                        ' Levels are joined with backslashes and null levels are skipped, so
                        ' "Sales", "East" and a null third level give "Sales\East".
                        ' CellButtonClick compares this text with picker node paths to reject
                        ' duplicates.
                        Dim strCenterName As String = CStr(dr.Item(1))
                        If dr.IsDBNull(2) = False Then
                            strCenterName = strCenterName & "\" & CStr(dr.Item(2))
                        End If
                        If dr.IsDBNull(3) = False Then
                            strCenterName = strCenterName & "\" & CStr(dr.Item(3))
                        End If
                        If dr.IsDBNull(4) = False Then
                            strCenterName = strCenterName & "\" & CStr(dr.Item(4))
                        End If
                        If dr.IsDBNull(5) = False Then
                            strCenterName = strCenterName & "\" & CStr(dr.Item(5))
                        End If
                        oCenterRow.CenterDesc = strCenterName
                        oCenterRow.Amount = CDec(dr.Item(6))

                        ' The parent amount is the journal line's amount for its own type, the
                        ' only one of the four values that was set.
                        Dim ParentAmt As Decimal = 0D
                        If oCenters.LineByJournal(journalLineNo).AccountType = PL_AccountType.Revenue Then
                            ParentAmt = oCenters.LineByJournal(journalLineNo).Revenue
                        ElseIf oCenters.LineByJournal(journalLineNo).AccountType = PL_AccountType.Expense Then
                            ParentAmt = oCenters.LineByJournal(journalLineNo).Expense
                        ElseIf oCenters.LineByJournal(journalLineNo).AccountType = PL_AccountType.Assets Then
                            ParentAmt = oCenters.LineByJournal(journalLineNo).Asset
                        ElseIf oCenters.LineByJournal(journalLineNo).AccountType = PL_AccountType.Liability Then
                            ParentAmt = oCenters.LineByJournal(journalLineNo).Liability
                        End If

                        ' The saved amount is kept and the percent is derived from it, rounded to
                        ' two places. For example, 300 of a 1200 parent gives 25.00. A zero parent
                        ' raises an exception, which the outer Catch reports.
                        oCenterRow.Percent = Math.Round(oCenterRow.Amount / ParentAmt * 100, 2)

                        ' The center ID is kept as the object read, and Record passes it back
                        ' unchanged as the insert parameter.
                        oCenterRow.CenterID = dr.Item(7)
                        oCenters.LineByJournal(journalLineNo).Add(oCenterRow)
                    End While
                    dr.Close()
                    ' Saved rows exist, so the form opens in view mode. Record is hidden, Adjust
                    ' and Remove are shown, and the grid stays locked until Adjust is pressed.
                    btnRecord.Visible = False
                    btnRecordSeperator.Visible = False
                    btnAdjust.Visible = True
                    btnAdjustSeperator.Visible = True
                    btnRemove.Visible = True
                    flxAllocations.AllowDelete = False
                    flxAllocations.AllowEditing = False
                    ' Fixing method 1 here also triggers the combo handler, which locks the combo.
                    cboAllocateMethod.SelectedIndex = 1

                    ' Items(0) exists because the first query had rows; selecting it loads that
                    ' line's saved centers into the grid.
                    lvwJournals.Items(0).Selected = True
                End If
            End Using

        Catch ex As Exception
            ' An Error Has Occured
            ' Display The Error Message

            blnCenterAllocFull = False

            ' Full allocation was switched off just before this, so the Close below is not
            ' cancelled by FormClosing.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                ' The connection is closed whatever happened, and any failure while closing is
                ' ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Method 0 applies one grid of percentages to every journal line, so the list is disabled;
    ''' method 1 edits each line separately. Either way the combo is locked after the first change,
    ''' so the method set by LoadTheForm stays for the form's life.
    ''' </summary>
    Private Sub cboAllocateMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAllocateMethod.SelectedIndexChanged
        If cboAllocateMethod.SelectedIndex = 0 Then
            lvwJournals.Enabled = False
            flxAllocations.AllowEditing = True
            flxAllocations.AllowDelete = True
            ' The amount total is hidden in method 0, because amounts there are computed only when
            ' recording.
            nudTotal.Visible = False
        Else
            lvwJournals.Enabled = True
        End If
        ' These two lines decide the final grid permissions for both methods: edit and delete are
        ' allowed only while Record is visible.
        flxAllocations.AllowDelete = btnRecord.Visible
        flxAllocations.AllowEditing = btnRecord.Visible
        cboAllocateMethod.Enabled = False
    End Sub

    ''' <summary>
    ''' Validates the allocation and rebuilds oCenters for method 0. It then replaces the journal's
    ''' center rows in one transaction and closes the form on success.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        If cboAllocateMethod.SelectedIndex >= 0 Then
            'Make Sure To Records Before Saving
            Me.Cursor = Cursors.WaitCursor
            ' Commits a cell still being edited, so its AfterEdit updates the grid and oCenters
            ' before validation runs.
            flxAllocations.FinishEditing()

            Try
                If cboAllocateMethod.SelectedIndex = 1 Then
                    Try
                        ' Method 1 validates the whole model that SaveFormToObject has kept
                        ' current. A failure is shown, and nothing is written.
                        oCenters.CheckGoodToGoUNSAFE()
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                ElseIf lblTotal.ForeColor = System.Drawing.Color.Red Then
                    Throw New InvalidUserOperationException("Please allocate all items to 100%.")
                End If

                ' Method 0 discards the model and rebuilds it from the list-view texts. Every
                ' journal line gets a copy of every grid center, with Amount 0 and the grid
                ' percent; CalcAmountsInEachObject then fills in the amounts.
                If cboAllocateMethod.SelectedIndex = 0 Then
                    Dim oCAL As New clAcctLegend(False, Nothing)
                    oCenters.Clear()
                    For Each lstRow As ListViewItem In lvwJournals.Items
                        Dim lngLine As Long = CLng(lstRow.Text)
                        Dim oRow As New clCenterLines
                        oRow.JournalLineNo = CInt(lngLine)
                        oRow.AcctNumber = lstRow.SubItems(1).Text
                        oRow.AcctDescription = lstRow.SubItems(2).Text
                        oRow.Revenue = CDec(lstRow.SubItems(3).Text)
                        oRow.Expense = CDec(lstRow.SubItems(4).Text)
                        ' Column 5 holds either an asset or a liability amount, so the account
                        ' legend decides which property receives it. An account that is neither
                        ' leaves both at zero.
                        If oCAL.IsCorrectAccount(oRow.AcctNumber, PL_AccountType.Assets) Then
                            oRow.Asset = CDec(lstRow.SubItems(5).Text)
                        ElseIf oCAL.IsCorrectAccount(oRow.AcctNumber, PL_AccountType.Liability) Then
                            oRow.Liability = CDec(lstRow.SubItems(5).Text)
                        End If
                        ' The type is read back from sub-item 6, the raw number stored by
                        ' LoadTheForm.
                        oRow.AccountType = CInt(lstRow.SubItems(6).Text)
                        oCenters.Add(oRow)

                        ' Rows with no center description, such as the blank entry row, are
                        ' skipped.
                        For X As Integer = 1 To flxAllocations.Rows.Count - 1
                            If Len(CStr(flxAllocations.Item(X, 1))) > 0 Then
                                Dim oCenterLine As New clCenterLine
                                oCenterLine.CenterDesc = CStr(flxAllocations.Item(X, 1))
                                oCenterLine.Amount = 0
                                oCenterLine.Percent = CDec(flxAllocations.Item(X, 3))
                                oCenterLine.CenterID = flxAllocations.Item(X, 4)
                                oCenters.LineByJournal(lngLine).Add(oCenterLine)
                            End If
                        Next
                    Next lstRow
                    ' Amounts for method 0 exist only after this call, before anything is written.
                    oCenters.CalcAmountsInEachObject()
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Me.Cursor = Cursors.Default

                Exit Sub
            End Try

            ' Declared outside the Try so that the Catch can roll back a transaction that was
            ' started.
            Dim cmdTran As SqlClient.SqlTransaction = Nothing
            Try
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '  UPDATE THE DATABASE WITH INFORMATION GATHERED ON FORM  '
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                'Open cn if not open
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The delete and all inserts share this transaction. A failure on any row,
                ' including a zero amount, rolls back the whole set, and the previous allocation
                ' remains.
                cmdTran = cn.BeginTransaction()

                ' Delete Previous Records
                If blnAdjusting Then
                    ' Adjusting replaces the saved rows: all of the journal's center rows are
                    ' deleted before the new ones are inserted.
                    If blnUseLastYear = False Then
                        Dim cmdDeleteIt As New SqlClient.SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, cmdTran)
                        cmdDeleteIt.Parameters.AddWithValue("@SQJournal", lngJournalEntry)
                        cmdDeleteIt.ExecuteNonQuery()
                    Else
                        Dim cmdDeleteIt As New SqlClient.SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, cmdTran)
                        cmdDeleteIt.Parameters.AddWithValue("@SQJournal", lngJournalEntry)
                        cmdDeleteIt.ExecuteNonQuery()
                    End If
                End If

                'Initialize Command
                Dim cmd As New SqlClient.SqlCommand

                ' Establish Connection
                cmd.Connection = cn
                cmd.Transaction = cmdTran

                ' Insert New Record
                If blnUseLastYear = False Then
                    ' One insert per clCenterLine, carrying the signed amount and its split into
                    ' debits and credits.
                    cmd.CommandText = "INSERT INTO tblCenterEnt " & _
                        "(uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                        "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                Else
                    cmd.CommandText = "INSERT INTO tblCenterEntLY " & _
                        "(uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                        "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                End If

                ' Add Parameters And Insert Values
                For Each oCenterLines As clCenterLines In oCenters
                    For Each oCenterLine As clCenterLine In oCenterLines
                        ' One command is reused for every row, so its parameters are cleared
                        ' first.
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@SQuidCenterID", oCenterLine.CenterID)
                        cmd.Parameters.AddWithValue("@SQlngJourID", lngJournalEntry)
                        cmd.Parameters.AddWithValue("@SQintLineNum", oCenterLines.JournalLineNo)
                        cmd.Parameters.AddWithValue("@SQdecAmount", oCenterLine.Amount)

                        ' The sign decides the side. For revenue and liability lines, a positive
                        ' amount is a credit and a negative one a debit of its absolute value;
                        ' expense and asset lines are the reverse. For example, an expense
                        ' allocation of -75 stores debits 0 and credits 75, while decAmount keeps
                        ' -75.
                        If oCenterLines.AccountType = PL_AccountType.Revenue Or oCenterLines.AccountType = PL_AccountType.Liability Then
                            Dim decAmount As Decimal = oCenterLine.Amount
                            If decAmount > 0D Then
                                cmd.Parameters.AddWithValue("@SQdecDebits", 0D)
                                cmd.Parameters.AddWithValue("@SQdecCredits", decAmount)
                            ElseIf decAmount < 0D Then
                                decAmount = decAmount * -1D
                                cmd.Parameters.AddWithValue("@SQdecDebits", decAmount)
                                cmd.Parameters.AddWithValue("@SQdecCredits", 0D)
                            Else
                                Throw New ArgumentException("Amount can't be zero in allocations.")
                            End If
                        ElseIf oCenterLines.AccountType = PL_AccountType.Expense Or oCenterLines.AccountType = PL_AccountType.Assets Then
                            Dim decAmount As Decimal = oCenterLine.Amount
                            If decAmount > 0D Then
                                'Positive Amount
                                cmd.Parameters.AddWithValue("@SQdecDebits", decAmount)
                                cmd.Parameters.AddWithValue("@SQdecCredits", 0D)
                            ElseIf decAmount < 0D Then
                                decAmount = decAmount * -1D
                                cmd.Parameters.AddWithValue("@SQdecDebits", 0D)
                                cmd.Parameters.AddWithValue("@SQdecCredits", decAmount)
                            Else
                                Throw New ArgumentException("Amount can't be zero in allocations.")
                            End If
                        Else
                            Throw New ArgumentException("Account Type cannot be equity in centers allocations.")
                        End If

                        ' The stored comment is the user name, a dash and today's short date, cut
                        ' to 50 characters by Mid.
                        Dim strComment As String = PL_oCurrentUser.UserName & " - "
                        strComment = strComment & Format(Date.Today, "SHORT DATE")
                        strComment = Mid(strComment, 1, 50)
                        cmd.Parameters.AddWithValue("@SQstrComment", strComment)
                        cmd.ExecuteNonQuery()
                    Next

                Next

                ' Committed only after every row has been inserted.
                cmdTran.Commit()

                ' Cleared so the Close below is not stopped by FormClosing, since DialogResult is
                ' not set to OK on this path.
                blnCenterAllocFull = False

                Me.Cursor = Cursors.Default
                Me.Close()
            Catch ex As Exception
                ' An Error Has Occured
                ' Display The Error Message

                Try
                    ' A rollback failure is ignored so that the original error is still shown.
                    If cmdTran IsNot Nothing Then cmdTran.Rollback()
                Catch

                End Try

                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try
            ' Restores the cursor on the failed-save path too, where the form stays open.
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Acts only in view mode, when Record is hidden, and only after the user answers Yes.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If btnRecord.Visible = False Then
            If MessageBox.Show("Entire Allocation will be Removed." & vbCrLf & vbCrLf & PL_MessageDisplay, _
                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    'Open cn if not open
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    If blnUseLastYear = False Then

                        ' This delete runs without a transaction and removes every center row of
                        ' the journal.
                        Dim cmdDeleteIt As New SqlClient.SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn)
                        cmdDeleteIt.Parameters.AddWithValue("@SQJournal", lngJournalEntry)
                        cmdDeleteIt.ExecuteNonQuery()
                    Else

                        Dim cmdDeleteIt As New SqlClient.SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn)
                        cmdDeleteIt.Parameters.AddWithValue("@SQJournal", lngJournalEntry)
                        cmdDeleteIt.ExecuteNonQuery()
                    End If
                    ' When full allocation is required, the form reloads with no saved rows, in
                    ' record mode, so the user must allocate again; otherwise it closes.
                    If blnCenterAllocFull Then
                        Call LoadTheForm()
                    Else
                        Me.Close()
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches from view mode to record mode. blnAdjusting makes Record delete the saved rows
    ''' first, and a blank entry row is added if every row is complete.
    ''' </summary>
    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click
        btnAdjust.Visible = False
        btnAdjustSeperator.Visible = False
        btnRemove.Visible = False
        btnRecord.Visible = True
        btnRecordSeperator.Visible = True
        flxAllocations.AllowDelete = True
        flxAllocations.AllowEditing = True
        blnAdjusting = True
        Call ValidateGridAddNewIfNeeded()
    End Sub

#End Region

#Region "Grid Functions"
    ''' <summary>
    ''' Shows the selected line's centers from oCenters in the grid. With no selection, the grid
    ''' keeps only its header row and is locked.
    ''' </summary>
    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwJournals.SelectedIndexChanged

        If lvwJournals.SelectedItems.Count = 0 Then
            flxAllocations.AllowEditing = False
            flxAllocations.AllowDelete = False
            flxAllocations.Rows.Count = 1
            Exit Sub
        Else
            flxAllocations.AllowEditing = btnRecord.Visible
            flxAllocations.AllowDelete = btnRecord.Visible
        End If

        ' The picker is built with the line's account number, so it is dropped here and rebuilt
        ' for the new line on the next cell-button click.
        If myForm IsNot Nothing Then myForm.Dispose()
        myForm = Nothing

        flxAllocations.Rows.Count = 1
        Dim lngKey As Long = CLng(lvwJournals.SelectedItems(0).Text)
        ' Grid columns are 1 center path, 2 amount, 3 percent and 4 center ID; every grid handler
        ' uses this layout.
        For Each oLine As clCenterLine In oCenters.LineByJournal(lngKey)
            Dim rowAlloc As C1.Win.C1FlexGrid.Row = flxAllocations.Rows.Add
            rowAlloc.Item(1) = oLine.CenterDesc
            rowAlloc.Item(2) = oLine.Amount
            rowAlloc.Item(3) = oLine.Percent
            rowAlloc.Item(4) = oLine.CenterID
        Next
        ' Adds the blank entry row when every loaded row is complete and the form is in record
        ' mode.
        Call ValidateGridAddNewIfNeeded()
    End Sub

    ''' <summary>
    ''' After a row is removed, a blank row is restored if needed, and the selected line's model is
    ''' rewritten from the remaining rows.
    ''' </summary>
    Private Sub flxAllocations_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.AfterDeleteRow
        Call ValidateGridAddNewIfNeeded()
        SaveFormToObject()
    End Sub

    Private Sub flxAllocations_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.AfterEdit
        If Me.Tag = "Closing" Then Exit Sub

        ' When an amount is typed in method 1, the parent amount is read back from the selected
        ' list item by account type. The sign is forced to match the parent, and the percent
        ' follows. For example, a parent of -500 and a typed 125 become -125 and 25.
        If e.Col = 2 And cboAllocateMethod.SelectedIndex = 1 Then
            Dim decParentAmt As Decimal = 0D
            Dim lngAcctType As Integer = CInt(lvwJournals.SelectedItems(0).SubItems(6).Text)
            Select Case lngAcctType
                Case 1 'Asset
                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(5).Text)
                Case 2 'Liability
                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(5).Text)
                Case 4 'Revenue
                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(3).Text)
                Case 5 'Expense
                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(4).Text)
            End Select

            ' Leaving here also skips SaveFormToObject, so the model keeps its earlier rows for
            ' this line.
            If decParentAmt = 0D Then
                Exit Sub
            End If

            If decParentAmt > 0D And CDec(flxAllocations.Item(e.Row, 2)) < 0D Then
                flxAllocations.Item(e.Row, 2) = CDec(flxAllocations.Item(e.Row, 2)) * -1D
            ElseIf decParentAmt < 0D And CDec(flxAllocations.Item(e.Row, 2)) > 0D Then
                flxAllocations.Item(e.Row, 2) = CDec(flxAllocations.Item(e.Row, 2)) * -1D
            End If

            ' The percent keeps ten decimal places here, unlike the two places used when loading
            ' saved rows.
            flxAllocations.Item(e.Row, 3) = Math.Round(CDec(flxAllocations.Item(e.Row, 2)) / decParentAmt * 100D, 10)
        End If

        ' A typed percent is clamped to 0 through 100. In method 1 the amount then follows,
        ' rounded to cents: for example, 33.33 percent of 1234.56 is 411.478848, stored as 411.48.
        If e.Col = 3 Then
            If flxAllocations.Item(e.Row, 3) < 0 Then
                flxAllocations.Item(e.Row, 3) = 0
            ElseIf flxAllocations.Item(e.Row, 3) > 100 Then
                flxAllocations.Item(e.Row, 3) = 100
            End If

            If cboAllocateMethod.SelectedIndex = 1 Then
                Dim decParentAmt As Decimal = 0D
                Dim lngAcctType As Integer = CInt(lvwJournals.SelectedItems(0).SubItems(6).Text)
                Select Case lngAcctType
                    Case 1 'Asset
                        decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(5).Text)
                    Case 2 'Liability
                        decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(5).Text)
                    Case 4 'Revenue
                        decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(3).Text)
                    Case 5 'Expense
                        decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(4).Text)
                End Select

                If decParentAmt = 0D Then
                    Exit Sub
                End If

                ' The parent amount and percent both come from the row just edited, so only that
                ' row's amount changes.
                Dim amount As Decimal = decParentAmt * (CDec(flxAllocations.Item(e.Row, 3)) / 100D)
                amount = Math.Round(amount, 2)
                flxAllocations.Item(e.Row, 2) = amount
            End If
        End If

        ' Both kinds of edit end by copying the grid into oCenters and adding a blank row once
        ' every row is complete.
        SaveFormToObject()
        ValidateGridAddNewIfNeeded()
    End Sub

    ''' <summary>
    ''' Row 0 is the header. Method 0 has no editable amounts, and method 1 needs a selected journal
    ''' line because its amounts derive from that line.
    ''' </summary>
    Private Sub flxAllocations_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.BeforeEdit
        If e.Row = 0 Then Exit Sub
        If e.Col = 2 And cboAllocateMethod.SelectedIndex = 0 Then e.Cancel = True
        If lvwJournals.SelectedItems.Count = 0 And cboAllocateMethod.SelectedIndex = 1 Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Fills the clicked row with a center chosen in the picker, then gives the last row the rest
    ''' of the 100 percent.
    ''' </summary>
    Private Sub flxAllocations_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.CellButtonClick
        Dim strAcctForAllowancy As String = ""
        If lvwJournals.SelectedItems.Count > 0 Then
            strAcctForAllowancy = lvwJournals.SelectedItems(0).SubItems(1).Text
        End If
        If myForm Is Nothing Then
            myForm = New frmCentersPicker(blnUseLastYear, False, strAcctForAllowancy)
            myForm.LoadTheForm()
        Else
            ' When the picker is reused, its top-level nodes are expanded again before it is
            ' shown.
            For Each nodX As TreeNode In myForm.trvCenters.Nodes
                nodX.Expand()
            Next
        End If

        ' Nothing changes unless the picker returns OK with a node selected.
        If myForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If myForm.trvCenters.SelectedNode Is Nothing = False Then
                Dim strFullPath As String = myForm.trvCenters.SelectedNode.FullPath

                'Check To Make Sure It Doesn't Exist Already
                For X As Integer = 1 To flxAllocations.Rows.Count - 1
                    ' The full path is matched without regard to case. A center already in the
                    ' grid only moves the selection to its percent cell, and nothing else changes.
                    If StrComp(strFullPath, CStr(flxAllocations.Item(X, 1)), CompareMethod.Text) = 0 Then
                        flxAllocations.Select(X, 3)
                        Exit Sub
                    End If
                Next

                ' The path and the node's Tag, used as the center ID, go into the clicked row.
                flxAllocations.Item(e.Row, 1) = myForm.trvCenters.SelectedNode.FullPath
                flxAllocations.Item(e.Row, 4) = myForm.trvCenters.SelectedNode.Tag

                'Delete Other Empty Rows (if they exist)
                For X As Integer = flxAllocations.Rows.Count - 1 To 1 Step -1
                    ' Walking upward keeps the remaining row indexes valid while empty rows are
                    ' removed. The blank entry row is removed too and is added again at the end.
                    If Len(CStr(flxAllocations.Item(X, 1))) = 0 Then
                        flxAllocations.Rows.Remove(X)
                    End If
                Next

                Dim LastRow As Integer = flxAllocations.Rows.Count - 1

                If LastRow > 0 Then
                    'Calculate Percent
                    'Determine Total Percent
                    Dim CurrentTotalPercent As Decimal = 0D
                    ' The remaining percent goes to the last row. For example, with 60 already
                    ' allocated in the other rows, it gets 40. An other-rows total of 100 or more gives 0.
                    For Y As Integer = 1 To LastRow - 1
                        CurrentTotalPercent = CurrentTotalPercent + CDec(flxAllocations.Item(Y, 3))
                    Next
                    Dim RemainingPercent As Decimal = 0D
                    If CurrentTotalPercent < 100D Then
                        RemainingPercent = 100 - CurrentTotalPercent
                    End If
                    RemainingPercent = Math.Round(RemainingPercent, 2)
                    flxAllocations.Item(LastRow, 3) = RemainingPercent

                    'Populate amount if not populating by %
                    Dim decParentAmt As Decimal
                    decParentAmt = 0D

                    ' In method 1 the last row also gets its amount, the parent times its percent
                    ' rounded to cents. For example, 40 percent of 2,500.00 gives 1000.00.
                    If cboAllocateMethod.SelectedIndex = 1 Then
                        If lvwJournals.SelectedItems.Count > 0 Then
                            Dim lngAcctType As Integer = CInt(lvwJournals.SelectedItems(0).SubItems(6).Text)
                            Select Case lngAcctType
                                Case 1 'Asset
                                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(5).Text)
                                Case 2 'Liability
                                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(5).Text)
                                Case 4 'Revenue
                                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(3).Text)
                                Case 5 'Expense
                                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(4).Text)
                            End Select
                            Dim calcAmt As Decimal
                            calcAmt = decParentAmt * (CDec(flxAllocations.Item(LastRow, 3)) / 100D)
                            calcAmt = Math.Round(calcAmt, 2)
                            flxAllocations.Item(LastRow, 2) = calcAmt
                        End If
                    End If
                End If

                ' Stores the grid in the model, moves focus to the percent cell of the clicked
                ' row, and offers a new blank row if every row is complete.
                SaveFormToObject()
                flxAllocations.Select(e.Row, 3)
                Call ValidateGridAddNewIfNeeded()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any grid change refreshes the totals.
    ''' </summary>
    Private Sub flxAllocations_GridChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridChangedEventArgs) Handles flxAllocations.GridChanged
        Call CalcForm()
    End Sub

    ''' <summary>
    ''' Rewrites the selected line's centers in oCenters from the grid rows that have a center
    ''' description. Only method 1 keeps the model current this way; in method 0, Record builds the
    ''' model from the grid.
    ''' </summary>
    Private Sub SaveFormToObject()
        If cboAllocateMethod.SelectedIndex = 1 Then
            If lvwJournals.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            Dim lngKey As Long = CLng(lvwJournals.SelectedItems(0).Text)
            oCenters.LineByJournal(lngKey).Clear()
            For X As Integer = 1 To flxAllocations.Rows.Count - 1
                If Len(CStr(flxAllocations.Item(X, 1))) > 0 Then
                    Dim oCenterLine As New clCenterLine
                    oCenterLine.CenterDesc = CStr(flxAllocations.Item(X, 1))
                    oCenterLine.Amount = CDec(flxAllocations.Item(X, 2))
                    oCenterLine.Percent = CDec(flxAllocations.Item(X, 3))
                    oCenterLine.CenterID = flxAllocations.Item(X, 4)
                    oCenters.LineByJournal(lngKey).Add(oCenterLine)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sums the amount and percent columns over all data rows and colours the totals. Record in
    ''' method 0 depends on the red colour of lblTotal.
    ''' </summary>
    Private Sub CalcForm()
        Dim TotalPercent As Decimal = 0D
        Dim TotalAmount As Decimal = 0D
        For X As Integer = 1 To flxAllocations.Rows.Count - 1
            TotalAmount = TotalAmount + CDec(flxAllocations.Item(X, 2))
            TotalPercent = TotalPercent + CDec(flxAllocations.Item(X, 3))
        Next
        ' In method 1 the totals are judged against the selected line's parent amount, read back
        ' from the list item by account type.
        If cboAllocateMethod.SelectedIndex = 1 And lvwJournals.SelectedItems.Count > 0 Then
            Dim decParentAmt As Decimal = 0D
            Dim lngAcctType As Integer = CInt(lvwJournals.SelectedItems(0).SubItems(6).Text)
            Select Case lngAcctType
                Case 1 'Asset
                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(5).Text)
                Case 2 'Liability
                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(5).Text)
                Case 4 'Revenue
                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(3).Text)
                Case 5 'Expense
                    decParentAmt = CDec(lvwJournals.SelectedItems(0).SubItems(4).Text)
            End Select
            ' A zero parent leaves both labels as they were.
            If decParentAmt <> 0 Then
                nudTotal.Value = TotalAmount
                If TotalAmount <> decParentAmt Then
                    nudTotal.ForeColor = System.Drawing.Color.Red
                Else
                    nudTotal.ForeColor = System.Drawing.Color.Black
                End If

                ' Matching amounts count as exactly 100 percent, so rounded percents such as three
                ' times 33.33, which sum to 99.99, still show in black.
                If TotalAmount = decParentAmt Then
                    TotalPercent = 100D
                End If

                lblTotal.Text = Format(TotalPercent, "0.00")
                lblTotal.Text = lblTotal.Text & "%"
                If TotalPercent <> 100D Then
                    lblTotal.ForeColor = System.Drawing.Color.Red
                Else
                    lblTotal.ForeColor = System.Drawing.Color.Black
                End If
            End If
        Else
            ' In method 0, or with no selected line, only the percent total is checked against
            ' 100.
            lblTotal.Text = Format(TotalPercent, "0.00")
            lblTotal.Text = lblTotal.Text & "%"
            If TotalPercent <> 100D Then
                lblTotal.ForeColor = System.Drawing.Color.Red
            Else
                lblTotal.ForeColor = System.Drawing.Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' In record mode, appends one blank row only when every data row has a center, a non-zero
    ''' percent and, in method 1, a non-zero amount. Any incomplete row stops it, so at most one
    ''' unfinished row is offered at a time.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        If btnRecord.Visible Then
            For X As Integer = 1 To flxAllocations.Rows.Count - 1
                If Len(CStr(flxAllocations.Item(X, 1))) = 0 _
                    Or CDec(flxAllocations.Item(X, 3)) = 0D _
                    OrElse (cboAllocateMethod.SelectedIndex = 1 And CDec(flxAllocations.Item(X, 2)) = 0D) Then
                    Exit Sub
                End If
            Next
            flxAllocations.Rows.Count = flxAllocations.Rows.Count + 1
            ' Scrolls the new row into view.
            flxAllocations.ShowCell(flxAllocations.Rows.Count - 1, 0)
        End If
    End Sub

#End Region

#Region "Centers Full Allocation Option"

    ''' <summary>
    ''' Returns True when the model passes CheckGoodToGoUNSAFE; any exception from that check counts
    ''' as not fully allocated.
    ''' </summary>
    Private Function CheckAllocatedFull() As Boolean
        Try
            oCenters.CheckGoodToGoUNSAFE()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds oCenters for the journal with the same queries as LoadTheForm, touching only the
    ''' journal label on screen. Returns False when there are no allocatable lines, a line has an
    ''' unsupported type, or an error occurs. Returns True when nothing is saved yet. With saved
    ''' rows it returns True unless both flags are set and CheckAllocatedFull passes.
    ''' </summary>
    Public Function CheckAllocatedFull_LoadAllocation() As Boolean
        oCenters = New clCenters

        lblJournal.Text = CStr(lngJournalEntry)

        Try
            '''''''''''''''''''''''''''''''''''''''''''''
            '  GET THE FORM FILLED FROM THE DATABASE  '
            '''''''''''''''''''''''''''''''''''''''''''''

            'Open cn if not open
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Load The Items Of The Journal Entry
            Dim cmd As New SqlClient.SqlCommand

            cmd.Connection = cn
            If blnUseLastYear = False Then
                cmd.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                    "FROM tblJournalEnt as a INNER JOIN tblAccounts as b " & _
                    "ON a.intGLNumber = b.intGLNumber " & _
                    "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"
            Else
                cmd.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                    "FROM tblJournalEntLY as a INNER JOIN tblAccountsLY as b " & _
                    "ON a.intGLNumber = b.intGLNumber " & _
                    "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
            End If
            cmd.Parameters.AddWithValue("@SQJournal", lngJournalEntry)

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                If dr.HasRows = False Then
                    dr.Close()
                    Return False 'Nothing Allocated
                End If

                While dr.Read
                    Dim oLine As New clCenterLines
                    oLine.JournalLineNo = CLng(dr.Item(0))

                    oLine.AcctNumber = CStr(dr.Item(1))

                    oLine.AcctDescription = CStr(dr.Item(2))
                    oLine.AccountType = CInt(dr.Item(3))
                    Select Case CInt(dr.Item(3))
                        Case 4
                            oLine.Revenue = CDec(dr.Item(4))
                            oLine.Expense = 0D
                            oLine.Asset = 0D
                            oLine.Liability = 0D
                        Case 5
                            oLine.Revenue = 0D
                            oLine.Expense = CDec(dr.Item(4))
                            oLine.Asset = 0D
                            oLine.Liability = 0D
                        Case 1
                            oLine.Revenue = 0D
                            oLine.Expense = 0D
                            oLine.Asset = CDec(dr.Item(4))
                            oLine.Liability = 0D
                        Case 2
                            oLine.Revenue = 0D
                            oLine.Expense = 0D
                            oLine.Asset = 0D
                            oLine.Liability = CDec(dr.Item(4))
                        Case Else
                            Return False
                    End Select
                    oCenters.Add(oLine)
                End While
                dr.Close()
            End Using

            'Now Check to see if This Was Already Allocated!
            Dim cmdDetailLoad As New SqlClient.SqlCommand
            cmdDetailLoad.Connection = cn

            If blnUseLastYear = False Then
                ' Unlike LoadTheForm, this query sums the amounts per center and line, so several
                ' saved rows for the same center on one line count as one.
                cmdDetailLoad.CommandText = _
                    "SELECT tblCenterEnt.intLineNum, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, SUM(tblCenterEnt.decAmount) AS Expr1, tblCenterEnt.uidCenterID FROM tblCenterEnt INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID WHERE (tblCenterEnt.lngJourID = @SQJournal) GROUP BY tblCenterEnt.uidCenterID ,tblCenterEnt.intLineNum,tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5"
            Else
                cmdDetailLoad.CommandText = _
                    "SELECT tblCenterEntLY.intLineNum, tblCentersLY.strLvl1, tblCentersLY.strLvl2, tblCentersLY.strLvl3, tblCentersLY.strLvl4, tblCentersLY.strLvl5, SUM(tblCenterEntLY.decAmount) AS Expr1, tblCenterEntLY.uidCenterID FROM tblCenterEntLY INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID WHERE (tblCenterEntLY.lngJourID = @SQJournal) GROUP BY tblCenterEntLY.uidCenterID ,tblCenterEntLY.intLineNum,tblCentersLY.strLvl1, tblCentersLY.strLvl2, tblCentersLY.strLvl3, tblCentersLY.strLvl4, tblCentersLY.strLvl5"
            End If

            cmdDetailLoad.Parameters.AddWithValue("@SQJournal", lngJournalEntry)

            Using dr As SqlClient.SqlDataReader = cmdDetailLoad.ExecuteReader
                If dr.HasRows = False Then
                    dr.Close()
                    Return True 'Nothing Allocated
                Else
                    While dr.Read
                        Dim journalLineNo As Long = CLng(dr.Item(0))
                        Dim oCenterRow As New clCenterLine
                        Dim strCenterName As String = CStr(dr.Item(1))
                        If dr.IsDBNull(2) = False Then
                            strCenterName = strCenterName & "\" & CStr(dr.Item(2))
                        End If
                        If dr.IsDBNull(3) = False Then
                            strCenterName = strCenterName & "\" & CStr(dr.Item(3))
                        End If
                        If dr.IsDBNull(4) = False Then
                            strCenterName = strCenterName & "\" & CStr(dr.Item(4))
                        End If
                        If dr.IsDBNull(5) = False Then
                            strCenterName = strCenterName & "\" & CStr(dr.Item(5))
                        End If
                        oCenterRow.CenterDesc = strCenterName
                        oCenterRow.Amount = CDec(dr.Item(6))

                        Dim ParentAmt As Decimal = 0D
                        If oCenters.LineByJournal(journalLineNo).AccountType = PL_AccountType.Revenue Then
                            ParentAmt = oCenters.LineByJournal(journalLineNo).Revenue
                        ElseIf oCenters.LineByJournal(journalLineNo).AccountType = PL_AccountType.Expense Then
                            ParentAmt = oCenters.LineByJournal(journalLineNo).Expense
                        ElseIf oCenters.LineByJournal(journalLineNo).AccountType = PL_AccountType.Assets Then
                            ParentAmt = oCenters.LineByJournal(journalLineNo).Asset
                        ElseIf oCenters.LineByJournal(journalLineNo).AccountType = PL_AccountType.Liability Then
                            ParentAmt = oCenters.LineByJournal(journalLineNo).Liability
                        End If

                        ' Same derived-percent rule as LoadTheForm, rounded to two places against
                        ' the line's parent amount.
                        oCenterRow.Percent = Math.Round(oCenterRow.Amount / ParentAmt * 100, 2)

                        oCenterRow.CenterID = dr.Item(7)
                        oCenters.LineByJournal(journalLineNo).Add(oCenterRow)
                    End While
                    dr.Close()

                    ' With both flags set, a complete allocation returns False; in every other
                    ' case, saved rows return True.
                    If blnCenterAllocFull And blnCenterCalledByAuto Then
                        If CheckAllocatedFull() = True Then
                            Return False
                        End If
                    End If
                    Return True

                End If
            End Using


        Catch
            ' An Error Has Occured
            Return False
        Finally
            ' The Finally runs on every early Return inside the Using blocks too, so the
            ' connection is always closed.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Function
#End Region

End Class
End Namespace
