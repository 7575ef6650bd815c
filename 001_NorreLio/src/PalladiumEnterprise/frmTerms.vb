' Maintains the payment-term rows in tblTerms through the lvwTerms list. RefreshForm reloads every
' term name with its allowed-in label, and the New, Edit and Delete handlers write their changes
' and then call RefreshForm to rebuild the list. New and Edit follow one pattern: fill a frmTerm
' dialog, show it modally, and on OK write its values in a single transaction. After any failure
' the dialog is shown again, until a save succeeds or the user cancels. Each handler opens cn only
' when it is not already open and closes it in a Finally block, leaving it closed after the
' action.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmTerms

    Private Sub frmTerms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' -1 means nothing was selected; the saved index lets the same row position be reselected
        ' once the list has been rebuilt.
        Dim SelectedItem As Integer = -1
        If lvwTerms.SelectedItems.Count > 0 Then SelectedItem = lvwTerms.SelectedItems(0).Index
        '
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            With lvwTerms
                ' BeginUpdate stops repainting while the items are cleared and re-added; the outer
                ' Finally pairs it with EndUpdate even when the query throws.
                .BeginUpdate()
                .Items.Clear()
                '
                Dim cmd As New SqlClient.SqlCommand
                With cmd
                    .Connection = cn

                    ' The CASE turns the stored cboAllowedIn index into a label: 0 shows
                    ' Receivables, 1 shows Payables, and any other value shows Receivables /
                    ' Payables, such as the 2 that btnNew preselects. Sorting by name fixes the
                    ' row order that the saved selection index refers to.
                    .CommandText = "SELECT strTerm, CASE intAllowedIn WHEN 0 THEN 'Receivables' WHEN 1 THEN 'Payables' ELSE 'Receivables / Payables' END FROM tblTerms ORDER BY strTerm"

                    Using dbReader As SqlClient.SqlDataReader = .ExecuteReader()
                        While dbReader.Read()
                            ' Column 0 becomes the item text, which btnEdit and btnDelete later
                            ' use as the strTerm key to find the row.
                            With lvwTerms.Items.Add(CStr(dbReader(0)))
                                .SubItems.Add(CStr(dbReader(1)))
                            End With
                        End While
                        '
                        dbReader.Close()
                    End Using
                End With
            End With
        Catch ex As Exception
            ' On failure the list is emptied rather than left half-filled, so the restore step
            ' below exits at the zero-count check.
            lvwTerms.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwTerms.EndUpdate()
            '
            Try
                ' A state of 0 is ConnectionState.Closed; errors from Close are swallowed so they
                ' cannot replace the load result.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try
        '
        Try
            If SelectedItem = -1 Then Exit Sub
            ' If rows were removed, the old index may now be past the end, so it is clamped to the
            ' last row. For example, index 5 with only 5 rows left (0 to 4) becomes 4.
            If lvwTerms.Items.Count = 0 Then Exit Sub
            '
            If SelectedItem > lvwTerms.Items.Count - 1 Then SelectedItem = lvwTerms.Items.Count - 1
            '
            lvwTerms.Items(SelectedItem).Selected = True
            ' Calling EnsureVisible on the last row and then on the selected row leaves the
            ' selected row in view after the rebuild.
            lvwTerms.EnsureVisible(lvwTerms.Items.Count - 1)
            lvwTerms.EnsureVisible(SelectedItem)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Adds a term. The dialog opens with AllowedIn index 2, the first entry in each
    ''' day-calculation list, the Standard option and cboCalTerm index 1. It is then shown
    ''' repeatedly until a save succeeds or the user cancels.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim TermForm As frmTerm = New frmTerm
        TermForm.cboAllowedIn.SelectedIndex = 2
        TermForm.cboNetDaysFrom.SelectedIndex = 0
        TermForm.cboDiscDaysFrom.SelectedIndex = 0
        TermForm.cboStatDayMonth.SelectedIndex = 0
        TermForm.optStd.Checked = True
        TermForm.cboCalTerm.SelectedIndex = 1
        '
        While True
100:        If TermForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Trans stays Nothing if opening cn or starting the transaction throws, which is
                ' what the rollback guard below checks for.
                Dim Trans As SqlClient.SqlTransaction = Nothing
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Trans = cn.BeginTransaction()
                    '
                    With TermForm
                        ' An instalment-sale term needs bitARReceiptsOnSalesOrder set. The flag is
                        ' read and, if the user agrees, set inside the same transaction, so a
                        ' later failure undoes it too. Declining does not stop the save. If
                        ' tblCoOpts is empty, ExecuteScalar returns Nothing, which CBool turns
                        ' into False, so the prompt still appears.
                        If .optIS.Checked Then
                            Dim cmdTemp As New SqlClient.SqlCommand("SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts", cn, Trans)
                            If CBool(cmdTemp.ExecuteScalar()) = False Then
                                If MessageBox.Show("Instalment Sale Term has been Selected, which Requires the Allow Receipt Processing to Sales Orders Setting to be Activated." & ControlChars.NewLine & ControlChars.NewLine & "Activate Setting Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    cmdTemp = New SqlClient.SqlCommand("UPDATE tblCoOpts SET bitARReceiptsOnSalesOrder = 1", cn, Trans)
                                    cmdTemp.ExecuteNonQuery()
                                End If
                            End If
                        End If
                    End With
                    ' Clearing the default flag on every existing term before the insert leaves
                    ' the new term as the only one that can carry it.
                    If TermForm.chkDefCustomers.Checked Then
                        Dim cmdTemp As New SqlClient.SqlCommand("UPDATE tblTerms SET bitDefCustomers = 0", cn, Trans)
                        cmdTemp.ExecuteNonQuery()
                    End If

                    If TermForm.chkDefVendors.Checked Then
                        Dim cmdTemp As New SqlClient.SqlCommand("UPDATE tblTerms SET bitDefVendors = 0", cn, Trans)
                        cmdTemp.ExecuteNonQuery()
                    End If

                    ' The VALUES list names no columns, so it depends on tblTerms columns being in
                    ' exactly this order. btnEdit reads back the same ordinals: 0 for the name
                    ' through 14 for bitIsHP, followed by the GetDate() timestamp. The order in
                    ' which parameters are added below does not matter, because SqlClient binds
                    ' them by name.
                    Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblTerms VALUES (@SQstrTerm,@SQintAllowedIn,@SQintNetDue,@SQintNetCalcBy,@SQdecSettleDisc,@SQintSettleDays,@SQintSettleCalcBy,@SQintStatCalculated,@SQbitCOD,@SQbitDefCustomers,@SQbitDefVendors,@SQintTermType,@SQintCalCalcBy,@SQintISMonths,@SQbitIsHP,GetDate())", cn, Trans)

                    With TermForm
                        ' The two If blocks test complementary conditions, so each parameter is
                        ' added exactly once. An instalment term gets zeros for the net, discount,
                        ' COD, default and calendar fields plus its month count. Standard and
                        ' Calendar terms get the dialog values and 0 months.
                        If .optStd.Checked Then
                            cmd.Parameters.AddWithValue("@SQintTermType", mEntEnums.PL_TermType.PL_TermType_Standard)

                        ElseIf .optCal.Checked Then
                            cmd.Parameters.AddWithValue("@SQintTermType", mEntEnums.PL_TermType.PL_TermType_Calendar)

                        Else
                            cmd.Parameters.AddWithValue("@SQintTermType", mEntEnums.PL_TermType.PL_TermType_IS)

                            cmd.Parameters.AddWithValue("@SQintNetDue", 0)
                            cmd.Parameters.AddWithValue("@SQintNetCalcBy", 0)
                            cmd.Parameters.AddWithValue("@SQdecSettleDisc", Decimal.Zero)
                            cmd.Parameters.AddWithValue("@SQintSettleDays", 0)
                            cmd.Parameters.AddWithValue("@SQintSettleCalcBy", 0)
                            cmd.Parameters.AddWithValue("@SQbitCOD", 0)
                            cmd.Parameters.AddWithValue("@SQbitDefCustomers", 0)
                            cmd.Parameters.AddWithValue("@SQbitDefVendors", 0)
                            cmd.Parameters.AddWithValue("@SQintCalCalcBy", 0)

                            cmd.Parameters.AddWithValue("@SQintISMonths", CType(.nudISMonths.Value, Int32))

                        End If

                        If .optStd.Checked Or .optCal.Checked Then

                            cmd.Parameters.AddWithValue("@SQintNetDue", CType(.nudNetDays.Value, Int32))
                            cmd.Parameters.AddWithValue("@SQintNetCalcBy", .cboNetDaysFrom.SelectedIndex)
                            cmd.Parameters.AddWithValue("@SQdecSettleDisc", .nudDiscPct.Value)
                            cmd.Parameters.AddWithValue("@SQintSettleDays", CType(.nudDiscDays.Value, Int32))
                            cmd.Parameters.AddWithValue("@SQintSettleCalcBy", .cboDiscDaysFrom.SelectedIndex)
                            cmd.Parameters.AddWithValue("@SQbitCOD", .chkCOD.Checked)
                            cmd.Parameters.AddWithValue("@SQbitDefCustomers", .chkDefCustomers.Checked)
                            cmd.Parameters.AddWithValue("@SQbitDefVendors", .chkDefVendors.Checked)
                            cmd.Parameters.AddWithValue("@SQintCalCalcBy", .cboCalTerm.SelectedIndex)

                            cmd.Parameters.AddWithValue("@SQintISMonths", 0)

                        End If

                        ' These four parameters apply to every term type; bitIsHP is true only
                        ' when the instalment option is chosen.
                        cmd.Parameters.AddWithValue("@SQstrTerm", CStr(.txtName.Text))
                        cmd.Parameters.AddWithValue("@SQintAllowedIn", .cboAllowedIn.SelectedIndex)
                        cmd.Parameters.AddWithValue("@SQintStatCalculated", .cboStatDayMonth.SelectedIndex)
                        cmd.Parameters.AddWithValue("@SQbitIsHP", .optIS.Checked)
                    End With
                    '
                    cmd.ExecuteNonQuery()
                    ' RefreshForm runs after the commit so the list shows the new row. It also
                    ' closes cn itself, leaving the Finally check below nothing to close.
                    Trans.Commit()
                    RefreshForm()
                    '
                    Exit While
                Catch ex As Exception
                    ' Rollback errors are swallowed so the original exception is the one reported;
                    ' the loop then shows the same dialog instance again.
                    Try
                        If Trans IsNot Nothing Then
                            Trans.Rollback()
                        End If
                    Catch
                    End Try
                    ErrorDialog.Show(ex, Me, False)

                Finally
                    Try
                        If cn.State <> 0 Then cn.Close()
                    Catch
                    End Try
                End Try
            Else
                ' Any result other than OK ends the loop without writing anything.
                Exit While
            End If
        End While
    End Sub

    ''' <summary>
    ''' Loads the selected term into a dialog, then saves the edits with the same transaction
    ''' pattern as btnNew, matching the row by its original name.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwTerms.SelectedItems.Count = 0 Then Exit Sub
        Dim TermForm As frmTerm = New frmTerm
        '
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM tblTerms WHERE strTerm = @SQTermName", cn)
            cmd.Parameters.AddWithValue("@SQTermName", lvwTerms.SelectedItems(0).Text)

            Using dbReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' Only the first row is read, since strTerm is the lookup key. Columns are read by
                ' ordinal, in the same order btnNew's INSERT writes them.
                dbReader.Read()

                With TermForm
                    ' The term type in column 11 picks the option button. Only an instalment term
                    ' restores its month count from column 13; the other types leave nudISMonths
                    ' at the dialog's value.
                    Select Case CType(dbReader(11), mEntEnums.PL_TermType)
                        Case mEntEnums.PL_TermType.PL_TermType_Standard
                            .optStd.Checked = True

                        Case mEntEnums.PL_TermType.PL_TermType_Calendar
                            .optCal.Checked = True

                        Case Else
                            .optIS.Checked = True
                            .nudISMonths.Value = CType(dbReader(13), Int32)

                    End Select

                    .txtName.Text = CStr(dbReader(0))
                    .cboAllowedIn.SelectedIndex = CType(dbReader(1), Int32)
                    .nudNetDays.Value = CType(dbReader(2), Int32)
                    .cboNetDaysFrom.SelectedIndex = CType(dbReader(3), Int32)
                    .nudDiscPct.Value = CType(dbReader(4), Decimal)
                    .nudDiscDays.Value = CType(dbReader(5), Int32)
                    .cboDiscDaysFrom.SelectedIndex = CType(dbReader(6), Int32)
                    .cboStatDayMonth.SelectedIndex = CType(dbReader(7), Int32)
                    .chkCOD.Checked = CType(dbReader(8), Boolean)
                    .chkDefCustomers.Checked = CType(dbReader(9), Boolean)
                    .chkDefVendors.Checked = CType(dbReader(10), Boolean)
                    .cboCalTerm.SelectedIndex = CType(dbReader(12), Int32)

                End With

                dbReader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips the dialog when the term could not be loaded; the Finally block
            ' still closes cn.
            Exit Sub

        Finally
            Try
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try

        End Try

        ' The name is locked because it is also the WHERE key, so @SQOLDstrTerm and @SQstrTerm end
        ' up holding the same value.
        TermForm.txtName.ReadOnly = True
        '
        While True
100:        If TermForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim Trans As SqlClient.SqlTransaction = Nothing
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Trans = cn.BeginTransaction()
                    '
                    With TermForm
                        If .optIS.Checked Then
                            Dim cmdTemp As New SqlClient.SqlCommand("SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts", cn, Trans)
                            If CBool(cmdTemp.ExecuteScalar()) = False Then
                                If MessageBox.Show("Instalment Sale Term has been Selected, which Requires the Allow Receipt Processing to Sales Orders Setting to be Activated." & ControlChars.NewLine & ControlChars.NewLine & "Activate Setting Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    cmdTemp = New SqlClient.SqlCommand("UPDATE tblCoOpts SET bitARReceiptsOnSalesOrder = 1", cn, Trans)
                                    cmdTemp.ExecuteNonQuery()
                                End If
                            End If
                        End If
                    End With
                    ' As in btnNew, the flag is cleared on all terms, this one included, before
                    ' the UPDATE, so only the edited term can hold it afterwards.
                    If TermForm.chkDefCustomers.Checked Then
                        Dim cmdTemp As New SqlClient.SqlCommand("UPDATE tblTerms SET bitDefCustomers = 0", cn, Trans)
                        cmdTemp.ExecuteNonQuery()
                    End If

                    If TermForm.chkDefVendors.Checked Then
                        Dim cmdTemp As New SqlClient.SqlCommand("UPDATE tblTerms SET bitDefVendors = 0", cn, Trans)
                        cmdTemp.ExecuteNonQuery()
                    End If

                    ' Every column except the trailing timestamp is rewritten. The parameters
                    ' follow the same complementary split as btnNew (Standard or Calendar versus
                    ' instalment), so each name is bound once.
                    Dim cmd As New SqlClient.SqlCommand("UPDATE tblTerms SET strTerm = @SQstrTerm,intAllowedIn = @SQintAllowedIn,intNetDue = @SQintNetDue,intNetCalcBy = @SQintNetCalcBy,decSettleDisc = @SQdecSettleDisc,intSettleDays = @SQintSettleDays,intSettleCalcBy = @SQintSettleCalcBy, intStatCalculated = @SQintStatCalculated,bitCOD = @SQbitCOD,bitDefCustomers = @SQbitDefCustomers,bitDefVendors = @SQbitDefVendors,intTermType = @SQintTermType,intCalCalcBy = @SQintCalCalcBy, intISMonths = @SQintISMonths, bitIsHP = @SQbitIsHP  WHERE strTerm = @SQOLDstrTerm", cn, Trans)

                    With TermForm
                        If .optStd.Checked Then
                            cmd.Parameters.AddWithValue("@SQintTermType", mEntEnums.PL_TermType.PL_TermType_Standard)

                        ElseIf .optCal.Checked Then
                            cmd.Parameters.AddWithValue("@SQintTermType", mEntEnums.PL_TermType.PL_TermType_Calendar)

                        Else
                            cmd.Parameters.AddWithValue("@SQintTermType", mEntEnums.PL_TermType.PL_TermType_IS)

                            cmd.Parameters.AddWithValue("@SQintNetDue", 0)
                            cmd.Parameters.AddWithValue("@SQintNetCalcBy", 0)
                            cmd.Parameters.AddWithValue("@SQdecSettleDisc", Decimal.Zero)
                            cmd.Parameters.AddWithValue("@SQintSettleDays", 0)
                            cmd.Parameters.AddWithValue("@SQintSettleCalcBy", 0)
                            cmd.Parameters.AddWithValue("@SQbitCOD", 0)
                            cmd.Parameters.AddWithValue("@SQbitDefCustomers", 0)
                            cmd.Parameters.AddWithValue("@SQbitDefVendors", 0)
                            cmd.Parameters.AddWithValue("@SQintCalCalcBy", 0)

                            cmd.Parameters.AddWithValue("@SQintISMonths", CType(.nudISMonths.Value, Int32))

                        End If

                        If .optStd.Checked Or .optCal.Checked Then

                            cmd.Parameters.AddWithValue("@SQintNetDue", CType(.nudNetDays.Value, Int32))
                            cmd.Parameters.AddWithValue("@SQintNetCalcBy", .cboNetDaysFrom.SelectedIndex)
                            cmd.Parameters.AddWithValue("@SQdecSettleDisc", .nudDiscPct.Value)
                            cmd.Parameters.AddWithValue("@SQintSettleDays", CType(.nudDiscDays.Value, Int32))
                            cmd.Parameters.AddWithValue("@SQintSettleCalcBy", .cboDiscDaysFrom.SelectedIndex)
                            cmd.Parameters.AddWithValue("@SQbitCOD", .chkCOD.Checked)
                            cmd.Parameters.AddWithValue("@SQbitDefCustomers", .chkDefCustomers.Checked)
                            cmd.Parameters.AddWithValue("@SQbitDefVendors", .chkDefVendors.Checked)
                            cmd.Parameters.AddWithValue("@SQintCalCalcBy", .cboCalTerm.SelectedIndex)

                            cmd.Parameters.AddWithValue("@SQintISMonths", 0)

                        End If

                        cmd.Parameters.AddWithValue("@SQstrTerm", CStr(.txtName.Text))
                        cmd.Parameters.AddWithValue("@SQintAllowedIn", .cboAllowedIn.SelectedIndex)
                        cmd.Parameters.AddWithValue("@SQintStatCalculated", .cboStatDayMonth.SelectedIndex)
                        cmd.Parameters.AddWithValue("@SQbitIsHP", .optIS.Checked)

                        ' The original name is read from the list item that was selected when the
                        ' dialog opened; the modal dialog blocks the list while it is shown.
                        cmd.Parameters.AddWithValue("@SQOLDstrTerm", lvwTerms.SelectedItems(0).Text)

                    End With
                    '
                    cmd.ExecuteNonQuery()
                    Trans.Commit()
                    RefreshForm()
                    '
                    Exit While
                Catch ex As Exception
                    Try
                        If Trans IsNot Nothing Then
                            Trans.Rollback()
                        End If
                    Catch
                    End Try
                    ErrorDialog.Show(ex, Me, False)

                Finally
                    Try
                        If cn.State <> 0 Then cn.Close()
                    Catch
                    End Try
                End Try
            Else
                Exit While
            End If
        End While
    End Sub

    ''' <summary>
    ''' Activating a row opens it for editing through btnEdit's handler.
    ''' </summary>
    Private Sub lvwTerms_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwTerms.ItemActivate
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes the selected term by name and reloads the list; the button itself asks for no
    ''' confirmation and uses no transaction.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwTerms.SelectedItems.Count = 0 Then Exit Sub
        '
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblTerms WHERE strTerm = @SQTermName", cn)
            cmd.Parameters.AddWithValue("@SQTermName", lvwTerms.SelectedItems(0).Text)

            cmd.ExecuteNonQuery()
            '
            RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' The Delete key respects btnDelete.Enabled and asks for confirmation. Only a Yes answer runs
    ''' the same deletion as the button.
    ''' </summary>
    Private Sub lvwTerms_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwTerms.KeyDown
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwTerms.SelectedItems.Count = 0 Then Exit Sub

            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            Else
                btnDelete.PerformClick()
            End If
        End If
    End Sub
End Class
End Namespace
