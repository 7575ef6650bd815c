' Drives a deposit-slip entry form with three grids. The accounts grid holds GL accounts and the
' amounts to deposit, the cheques grid holds cheque amounts, and the cash grid holds currency
' denominations. CalcIT sums the grids into the total boxes. ClearForm resets the form for a new
' slip: it reads the next DP number, reloads the denominations from the database and issues a
' fresh temporary GUID that uploaded files are keyed to. Account cells are checked in AfterEdit
' against the chart of accounts, which uses the last-year tables when the slip date falls before
' the current year. LockDownAfterRecord freezes the form once blnPosted is set.
Imports Palladium.DAL
Imports NorreLio.Obberen

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDepositSlips
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
    Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudToDeposit As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSlipTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents flxAccounts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxCheques As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxCash As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents nudChequeTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCashTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnAdjust As System.Windows.Forms.ToolStripButton
    Friend WithEvents nudCashSales As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdExchange As System.Windows.Forms.Button
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Set by flxAccounts_CellButtonClick just before it calls flxAccounts_AfterEdit, so AfterEdit
    ''' knows the account came from the picker; AfterEdit moves to the amount column and then resets
    ''' it.
    ''' </summary>
    Dim blnAcctDialogUsed As Boolean

    ' Flag used to indicate whether transaction has been posted.
    ' Journal ID of transaction once it has been posted.

    ' Number for the next deposit slip.

    ' Using Cash Book Accounts flag and its components.

    ' Vars for Adjusting Entries.

    ' Temp guid field.

    ' RecordInProgress field.

    ' ClearForm Procedure.
    Private Function ClearForm(ForceClear As Boolean) As Boolean
        ' Ask question if form has data unless it's a forced clear.
        If Not blnPosted And Not ForceClear Then
            ' Returns False when the user declines to discard or a database step fails; callers
            ' treat True as a fully reset form. The prompt appears at most once, on the first data
            ' row whose account cell is non-empty, and is skipped when the slip is posted or
            ' ForceClear is set.
            Dim intRow As Integer
            For intRow = 1 To flxAccounts.Rows.Count - 1
                If Len(CStr(flxAccounts(intRow, 1))) > 0 Then
                    ' Ask question.
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Return False
                    Else
                        Exit For
                    End If
                End If
            Next
        End If


        ' Delete uploaded files for current record.
        If btnRecord.Enabled And blnAdjustingEntry = False Then
            ' The record button is enabled only while the slip is unposted, so files uploaded
            ' under the current temporary GUID are deleted when an unrecorded slip is discarded.
            ' They are kept for posted slips and adjusting entries.
            Dim DAL = New DAL(Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            Dim SearchParam As New Document
            SearchParam.strDocumentNumber = strTempGuid

            Dim lstFiles As List(Of Document) = DAL.Documents_Search(SearchParam)
            For Each File As Document In lstFiles
                DAL.Documents_Delete(File.lngDocumentID.Value)
            Next
        End If

        '  Current connection to database.
        Try
            ' The shared connection is opened here and closed in the Finally block, so every exit
            ' path leaves it closed.
            If (mSystemVariables.cn.State <> ConnectionState.Open) Then mSystemVariables.cn.Open()


            ' Get DP Number for this slip.
            Dim cmdNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngDPNumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)
            ' The query returns one row (one more than the stored maximum, or 1 when none is
            ' stored), which seeds lngNextDPNumber for GetNextDocNumber.
            Using rsData As SqlClient.SqlDataReader = cmdNumber.ExecuteReader()
                rsData.Read()
                lngNextDPNumber = CLng(rsData(0))
                rsData.Close()
            End Using
            txtDocNumber.Text = GetNextDocNumber()


            ' Set Denominations.
            flxCash.Rows.Count = 1
            ' Reloads the denomination rows in ascending order of the reader's first column. That
            ' decimal goes into grid column 3 and the label from the reader's second column goes
            ' into grid column 1; column 2 is left for the counted total that CalcIT sums.
            Dim cmdSelect As New SqlClient.SqlCommand("SELECT * FROM tblDepositSlipsD ORDER BY decDemon", mSystemVariables.cn)
            Using rsData As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                Dim rowTemp As C1.Win.C1FlexGrid.Row
                While rsData.Read
                    rowTemp = flxCash.Rows.Add
                    rowTemp.Item(1) = CStr(rsData.Item(1))
                    rowTemp.Item(3) = CDec(rsData.Item(0))
                End While
                rsData.Close()
            End Using

            Dim rowCoins As C1.Win.C1FlexGrid.Row
            ' A fixed extra row with a multiplier of 0 lets loose coin amounts be entered in
            ' column 2 without a matching denomination.
            rowCoins = flxCash.Rows.Add
            rowCoins.Item(1) = "Misc. Coins"
            rowCoins.Item(3) = 0D


        Catch objException As Exception
            mSystemVariables.ErrorDialog.Show(objException, Me, False)
            Return False
        Finally
            Try
                ' Errors while closing are swallowed so that a close failure does not hide the
                ' result of the Try block.
                If (mSystemVariables.cn.State <> ConnectionState.Closed) Then mSystemVariables.cn.Close()
            Catch ex As System.Exception
            End Try
        End Try


        blnRecordInProgress = False


        ' Reset Sales Details.
        nudCashSales.Value = 0D


        ' Reset control date limits.
        ResetDateCombo()


        ' Limit date to the allowed range.
        dtpDate.MinDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
        ' ResetDateCombo widened the range first. DateTimePicker rejects a MinDate above the
        ' current MaxDate (and the reverse), so narrowing straight from a previous range could
        ' throw.
        dtpDate.MaxDate = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed
        ' The session date must lie between the earliest and maximum allowed dates set just above,
        ' or this assignment throws.
        dtpDate.Value = Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        dtpDate.Enabled = True

        ' Reset Comment.
        txtComment.Clear()
        txtComment.ReadOnly = False

        cmdFind1.Enabled = True

        ' Reset Accounting Fields.
        If blnUsingCashBook Then
            ' With cash-book accounts in use, the cash-book account and its description are placed
            ' back into the header fields after every clear.
            txtAcct1.Text = intCBAccount
            txtDesc1.Text = strCBAcctDesc
        End If

        ' Reset Account Grid.
        flxAccounts.AllowEditing = True
        flxAccounts.AllowDelete = True
        ' Setting the count to 1 removes every data row and keeps only the header; setting it to 2
        ' then adds one blank entry row.
        flxAccounts.Rows.Count = 1
        flxAccounts.Rows.Count = 2

        ' Reset Cheque Grid.
        flxCheques.AllowEditing = True
        flxCheques.AllowDelete = True
        flxCheques.Rows.Count = 1
        flxCheques.Rows.Count = 2

        ' Reset Denominations Grid.
        flxCash.AllowEditing = True

        ' Clear Denominations formula fields manually.
        nudChequeTotal.Value = 0
        nudCashTotal.Value = 0
        nudToDeposit.Value = 0
        nudSlipTotal.Value = 0

        ' Reset Adjusting Vars.
        lngAdjJournalID = 0
        ' PL_MinDate marks that there is no adjusting journal; lngAdjJournalID 0 means the same.
        dteAdjJournalDate = mSystemVariables.PL_MinDate
        blnAdjustingEntry = False
        btnAdjust.Enabled = False

        ' Reset form buttons.
        btnRecord.Enabled = True
        mnuFileRecord.Enabled = True
        ' Clearing blnPosted re-enables the calculations in CalcIT and the discard prompt above.
        blnPosted = False

        ' Reset Journal ID.
        lngJournalID = 0

        ' Reset temp guid field.
        strTempGuid = Guid.NewGuid.ToString()

        ' Reset Foreign Exchange controls.
        lblExchange.Visible = False
        ' The foreign-exchange controls start hidden and disabled for every new slip.
        nudExchange.Visible = False
        nudExchange.Enabled = False
        cmdExchange.Visible = False
        cmdExchange.Enabled = False

        dtpDate.Focus()

        Return True

    End Function

    ''' <summary>
    ''' A declined discard returns False but the file button is refreshed anyway. Because the GUID
    ''' was not changed, the button still reflects the slip being kept.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnNew.Click, mnuFileNew.Click

        ClearForm(False)
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Global.NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
    End Sub

    ''' <summary>
    ''' Freezes every input after a slip is recorded and enables the adjust button. Setting
    ''' blnPosted makes CalcIT stop recalculating and lets ClearForm skip the discard prompt.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        dtpDate.Enabled = False
        txtComment.ReadOnly = True
        cmdFind1.Enabled = False
        flxAccounts.AllowEditing = False
        flxAccounts.AllowDelete = False
        flxCheques.AllowEditing = False
        flxCheques.AllowDelete = False
        flxCash.AllowEditing = False

        btnRecord.Enabled = False
        mnuFileRecord.Enabled = False
        btnAdjust.Enabled = True

        nudExchange.Enabled = False
        cmdExchange.Enabled = False

        blnPosted = True
    End Sub

    ''' <summary>
    ''' Builds the display number from lngNextDPNumber, zero-padded to 9 digits. AddIncrement
    ''' permanently advances the stored counter. Example: 42 gives padding of 7 zeros, so
    ''' "DP-000000042"; with a user DP prefix of "7" it gives "DP-7-000000042". Numbers of 9 or more
    ''' digits get no padding.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String

        lngNextDPNumber += AddIncrement
        Dim strPadding As String = ""
        For i As Integer = 1 To 9 - Len(CStr(lngNextDPNumber))
            strPadding += "0"
        Next
        ' Add the user number to the Document Number
        If Len(mSystemVariables.PL_oCurrentUser.DPNumber) > 0 Then
            strPadding = mSystemVariables.PL_oCurrentUser.DPNumber & "-" & strPadding
        End If

        Return "DP-" & strPadding & lngNextDPNumber
    End Function

    ''' <summary>
    ''' Recomputes all totals from the grids unless the slip is posted. The accounts grid column 3
    ''' sums into nudToDeposit. Cheques column 3 and cash column 2 sum into their own totals, and
    ''' the slip total is cheques plus cash. Example: cheques 100 and 50 with cash 200 give a cheque
    ''' total of 150 and a slip total of 350.
    ''' </summary>
    Private Sub CalcIT()
        ' Calculate Denominations.
        If Not blnPosted Then
            Try
                Dim curBankFloat As Decimal = 0
                Dim curDepMisc As Decimal = 0

                ' Calculate Transactions to Deposit.
                Dim intRows As Integer
                For intRows = 1 To flxAccounts.Rows.Count - 1
                    curDepMisc += CDec(flxAccounts(intRows, 3))
                Next
                nudToDeposit.Value = curDepMisc

                ' Calculate Cheques.
                Dim curCheques As Decimal = 0
                For intRows = 1 To flxCheques.Rows.Count - 1
                    curCheques += CDec(flxCheques(intRows, 3))
                Next
                nudChequeTotal.Value = curCheques
                curBankFloat = curCheques

                ' Calculate Cash.
                Dim curCash As Decimal = 0
                For intRows = 1 To flxCash.Rows.Count - 1
                    curCash += CDec(flxCash(intRows, 2))
                Next
                nudCashTotal.Value = curCash

                ' Calculate Slip.
                curBankFloat += curCash
                nudSlipTotal.Value = curBankFloat

            Catch objException As Exception
                ' A cell value that CDec cannot convert ends up here: the error is shown and the
                ' whole form is force-cleared without a prompt.
                mSystemVariables.ErrorDialog.Show(objException, Me, False)
                ClearForm(True)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Widens the picker to the system-wide date limits so that narrower limits can be assigned
    ''' afterwards in either order.
    ''' </summary>
    Private Sub ResetDateCombo()
        ' Reset date controls to max range.
        dtpDate.MinDate = mSystemVariables.PL_MinDate
        dtpDate.MaxDate = mSystemVariables.PL_MaxDate
    End Sub

    ' BEGIN FLXACCOUNTS CODE.
    Private Sub flxAccounts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles flxAccounts.KeyDown
        Try
            ' Acts only in the account column outside the header row. Enter commits the edit and
            ' opens the account picker on the same cell instead of moving to the next cell.
            If flxAccounts.Selection.c1 = 1 And Not flxAccounts.Selection.ContainsRow(0) Then
                If e.KeyCode = Keys.Return Then
                    e.SuppressKeyPress = True
                    flxAccounts.FinishEditing(True)
                    Dim TempEventargs As New C1.Win.C1FlexGrid.RowColEventArgs(flxAccounts.Selection.r1, flxAccounts.Selection.c1)
                    flxAccounts_CellButtonClick(Nothing, TempEventargs)
                End If
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Deleting a row can leave every remaining row complete, so a blank entry row may need to be
    ''' re-added before the totals are recomputed.
    ''' </summary>
    Private Sub flxAccounts_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
    Handles flxAccounts.AfterDeleteRow
        ValidateGridAddNewIfNeededAccounts()
        CalcIT()
    End Sub

    Private Sub flxAccounts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
    Handles flxAccounts.AfterEdit
        ' The "Closing" tag suppresses validation while the form is shutting down, so a pending
        ' edit does not trigger lookups or dialogs.
        If Me.Tag <> "Closing" Then
            Try
                If e.Col = 1 Then
                    Dim strAccount As String = flxAccounts(e.Row, 1)
                    ' The typed text may combine an account and a department. Both are parsed out
                    ' before the row is cleared, and the department is used only when departments
                    ' are enabled.
                    Dim intAcctNumber As String = Global.NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(strAccount)
                    Dim intDeptNumber As Integer = 0
                    If mSystemVariables.PL_DepartmentsEnabled Then intDeptNumber = Global.NorreLio.Palladium.Common.Settings.mSysFunctions.GetDepartmentNumber(strAccount)
                    flxAccounts.Rows.Item(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

                    Try

                        If (mSystemVariables.cn.State <> ConnectionState.Open) Then mSystemVariables.cn.Open()

                        Dim cmdSelect As New SqlClient.SqlCommand
                        cmdSelect.Connection = mSystemVariables.cn
                        ' Slips dated before the current fiscal year start are validated against
                        ' the last-year account tables. Only active, unlinked, non-inventory
                        ' accounts in the home currency, groups 1 or 2 and classes 1, 2, 11 or 12,
                        ' are accepted.
                        If dtpDate.Value < Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
                            cmdSelect.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsLY " & _
                                "WHERE bitInactive = 0 AND bitLinkAP = 0 AND bitLinkAR = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND bitInventory = 0 " & _
                                "AND (intGroupCode = 1 OR intGroupCode = 2) AND (intAccClass = 1 OR intAccClass = 2 OR intAccClass = 11 OR intAccClass = 12) AND intGLNumber = @SQGLNumber AND strCurrency = @SQHomeCurrency"
                        Else
                            cmdSelect.CommandText = "SELECT intGLNumber, strDesc FROM tblAccounts " & _
                                "WHERE bitInactive = 0 AND bitLinkAP = 0 AND bitLinkAR = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND bitInventory = 0 " & _
                                "AND (intGroupCode = 1 OR intGroupCode = 2) AND (intAccClass = 1 OR intAccClass = 2 OR intAccClass = 11 OR intAccClass = 12) AND intGLNumber = @SQGLNumber AND strCurrency = @SQHomeCurrency"
                        End If
                        cmdSelect.Parameters.AddWithValue("@SQGLNumber", intAcctNumber)
                        cmdSelect.Parameters.AddWithValue("@SQHomeCurrency", mSystemVariables.PL_HomeCurrencyCode)

                        Using rsData As SqlClient.SqlDataReader = cmdSelect.ExecuteReader(CommandBehavior.SingleRow)
                            If rsData.HasRows Then
                                rsData.Read()
                                ' Rewrites the cell in the standard display format with the
                                ' department appended, and fills column 2 with the description.
                                ' Column 2 is one of the columns BeforeEdit and the new-row check
                                ' require.
                                flxAccounts(e.Row, 1) = Global.NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumberForDisplay(CStr(rsData(0)), intDeptNumber)
                                flxAccounts(e.Row, 2) = CStr(rsData(1))
                                rsData.Close()
                            Else
                                rsData.Close()
                                Beep()
                                flxAccounts.Rows.Item(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                                flxAccounts.Select(e.Row, 1, True)
                                Dim CellButtonEvent As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                                ' An unknown account reopens the picker. Because the picker calls
                                ' back into this handler, the user is asked repeatedly until they
                                ' choose a valid account or cancel. Exit Sub still runs both
                                ' Finally blocks, so the connection is closed and the totals are
                                ' refreshed.
                                flxAccounts_CellButtonClick(Nothing, CellButtonEvent)
                                Exit Sub
                            End If
                        End Using

                        ' Confirm departmental association.
                        If intDeptNumber <> 0 Then
                            Dim cmdDept As New SqlClient.SqlCommand
                            cmdDept.Connection = mSystemVariables.cn
                            If dtpDate.Value < Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
                                cmdDept.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDeptLY WHERE intGLNumber = @SQAccount AND intDept = @SQDept"
                            Else
                                cmdDept.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDept WHERE intGLNumber = @SQAccount AND intDept = @SQDept"
                            End If
                            cmdDept.Parameters.AddWithValue("@SQAccount", intAcctNumber)
                            cmdDept.Parameters.AddWithValue("@SQDept", intDeptNumber)
                            ' A department is accepted only if the account has a matching row in
                            ' the department link table for the same year. Otherwise the exception
                            ' is caught below, which clears the row and shows the message.
                            If CInt(cmdDept.ExecuteScalar) < 1 Then
                                Throw New Exception("Department number not found.")
                            End If
                        End If

                        If blnAcctDialogUsed = True Then

                            ' After a picker choice, selection moves to the amount column; focus
                            ' is not set programmatically.
                            If Not flxAccounts.ColSel = 3 Then flxAccounts.Select(e.Row, 3, True)

                            ' Setting focus to the cell caused a race condition with the client and FCC.
                            ' We are now requiring the mouse click to be done by the user.

                            blnAcctDialogUsed = False
                        End If

                    Catch objException As Exception
                        flxAccounts.Rows.Item(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                        mSystemVariables.ErrorDialog.Show(objException, Me, False)
                        Exit Sub
                    Finally
                        Try
                            If (mSystemVariables.cn.State <> ConnectionState.Closed) Then mSystemVariables.cn.Close()
                        Catch ex As System.Exception
                        End Try
                    End Try

                ElseIf (e.Col = 3) AndAlso CDec(flxAccounts(e.Row, 3)) < 0 Then
                    flxAccounts(e.Row, 3) = CDec(flxAccounts(e.Row, 3)) * -1

                End If

            Catch
                ' Any other failure, such as a conversion error, wipes the row and sends the user
                ' back to the picker for column 1.
                Beep()
                ' Clear erroneous data from cell and go to correct cell.
                flxAccounts.Rows.Item(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                flxAccounts.Select(e.Row, 1, True)
                Dim CellButtonEvent As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                flxAccounts_CellButtonClick(Nothing, CellButtonEvent)
            Finally
                ' Runs after every path, including early exits, so the totals and the trailing
                ' blank row stay in step with the grid.
                CalcIT()
                ValidateGridAddNewIfNeededAccounts()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The amount column cannot be edited until a validated account and description are present on
    ''' that row; the header row is excluded.
    ''' </summary>
    Private Sub flxAccounts_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
    Handles flxAccounts.BeforeEdit
        If e.Row <> 0 Then
            If e.Col = 3 Then
                If (Len(CStr(flxAccounts(e.Row, 1))) = 0) Or (Len(CStr(flxAccounts(e.Row, 2))) = 0) Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub flxAccounts_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
    Handles flxAccounts.CellButtonClick
        Dim frmAcctPick As frmAccountPicker
        ' The picker's second argument follows the same date split as the lookup in AfterEdit, so
        ' the list offered matches the table the choice is checked against.
        If dtpDate.Value < Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
            frmAcctPick = New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, True, True, "", "", Global.NorreLio.Palladium.Common.Settings.mEnums.PL_DepartmentReq.NotRequired, Date.MinValue, False, "", Nothing, False)
        Else
            frmAcctPick = New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, True, "", "", Global.NorreLio.Palladium.Common.Settings.mEnums.PL_DepartmentReq.NotRequired, Date.MinValue, False, "", Nothing, False)
        End If
        ' On OK the picked account string is written and AfterEdit is called directly, because a
        ' programmatic cell change does not raise that event. The choice is therefore validated
        ' exactly as if it had been typed.
        If frmAcctPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            flxAccounts.Rows.Item(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxAccounts(e.Row, 1) = frmAcctPick.strPickedAcctDeptString
            Dim ChangeEventArgs As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
            blnAcctDialogUsed = True
            flxAccounts_AfterEdit(Nothing, ChangeEventArgs)
            ' When setFocus is done programmatically, the leave event is delayed
            ' until later and causes the client to cause an erroneous "stale record" error.
            ' The user must click the mouse for the setfocus to happen normally.
        End If
        ' The picker is disposed on both OK and cancel.
        frmAcctPick.Dispose()
    End Sub

    ''' <summary>
    ''' Adds a blank row only when every data row has an account, a description and a non-zero
    ''' amount. Example: with two complete rows a third, empty row is appended and scrolled into
    ''' view; if any row is incomplete nothing is added.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeededAccounts()
        ' Check if last line in the grid is empty. If empty do NOT add new line to grid.
        Dim intRows As Integer
        For intRows = 1 To flxAccounts.Rows.Count - 1
            If (Len(CStr(flxAccounts(intRows, 1))) = 0) Or (Len(CStr(flxAccounts(intRows, 2))) = 0) OrElse (CDec(flxAccounts(intRows, 3)) = 0) Then
                Exit Sub
            End If
        Next
        flxAccounts.Rows.Count += 1
        flxAccounts.ShowCell(flxAccounts.Rows.Count - 1, 0)
    End Sub
    ' END FLXACCOUNTS CODE.

    '---------------------------------------
    ' BEGIN FLXCHEQUES CODE.
    '---------------------------------------

    Private Sub flxCheques_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
       Handles flxCheques.AfterDeleteRow
        ' Same as for accounts: after a delete, a blank entry row is restored if needed and the
        ' totals are refreshed.
        ValidateGridAddNewIfNeededCheques()
        CalcIT()
    End Sub

    ''' <summary>
    ''' Normalises the edited cheque cell. Amounts are made positive, and text in columns 1 and 2 is
    ''' cut to its first 500 characters. Example: a 520-character entry keeps characters 1 to 500.
    ''' The grid is then checked for a new row and totals are recomputed.
    ''' </summary>
    Private Sub flxCheques_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
    Handles flxCheques.AfterEdit
        If e.Col = 3 Then
            If (CDec(flxCheques(e.Row, 3)) < 0) Then
                'Force Positive.
                flxCheques(e.Row, 3) = CDec(flxCheques(e.Row, 3)) * -1
            End If
        End If

        If e.Col = 1 Then
            ' Truncate data at 500 chars.
            If Len(CStr(flxCheques(e.Row, 1))) > 500 Then
                flxCheques(e.Row, 1) = Mid(CStr(flxCheques(e.Row, 1)), 1, 500)
            End If
        End If

        If e.Col = 2 Then
            ' Truncate data at 500 chars.
            If Len(CStr(flxCheques(e.Row, 2))) > 500 Then
                flxCheques(e.Row, 2) = Mid(CStr(flxCheques(e.Row, 2)), 1, 500)
            End If
        End If

        ValidateGridAddNewIfNeededCheques()
        CalcIT()
    End Sub

    ''' <summary>
    ''' Unlike the accounts grid, only the amount column is checked. A row with an amount but blank
    ''' text columns still counts as complete and allows a new row.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeededCheques()
        ' Check if last line in the grid is empty. If empty do NOT add new line to grid.
        Dim intRows As Integer
        For intRows = 1 To flxCheques.Rows.Count - 1
            If CDec(flxCheques(intRows, 3)) = 0 Then
                Exit Sub
            End If
        Next
        flxCheques.Rows.Count += 1
        flxCheques.ShowCell(flxCheques.Rows.Count - 1, 0)
    End Sub

    ' END FLXCHEQUES CODE.

End Class
End Namespace
