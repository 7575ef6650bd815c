' Bank reconciliation form. Load only lays out the grid. Choosing an account through the picker,
' or changing the statement date once an account is set, runs SetupForm. SetupForm first sets
' decClearedBefore and then fills the grid with the open entries. CalculateTotals adds the ticked
' rows to that baseline after every tick or statement-balance change. Recording writes all ticked
' rows in one transaction and then calls SetupForm again, so the recorded rows leave the list and
' become part of the baseline.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Bank reconciliation of one reconciled account (tblAccounts.bitRecon), opened from the cash
''' book. The account's entries up to the statement date that no earlier reconciliation cleared are
''' listed; the user ticks those on the bank statement. The cleared balance is the account's opening
''' balance plus every cleared entry; the difference is the statement balance less that. Recording
''' marks the ticked entries reconciled on the statement date in tblBankRecTrans (the row the bank
''' forms' postings left, or a new one for an entry posted elsewhere).
''' </summary>
Public Class frmBankRecon

    ''' <summary>
    ''' Its only effect is to maximise the form in Load, so it must be set before the form is shown.
    ''' </summary>
    Friend blnOpenViaCashBook As Boolean = False
    ''' <summary>The account's currency is not the home currency: the foreign amounts are used, as in frmCashBook.</summary>
    Private blnIsForeign As Boolean
    ''' <summary>
    ''' The cleared balance before any tick in the grid. SetupForm sets it to the opening balance
    ''' plus every entry already reconciled, in the account's own currency, and CalculateTotals
    ''' starts from it.
    ''' </summary>
    Private decClearedBefore As Decimal

    Private Sub frmBankRecon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The ValueChanged handler loads entries only when an account number is present.
        dtpStatement.Value = mSysVariables.dteSessionDate
        ' Grid columns: 0 cleared, 1 date, 2 source, 3 comment, 4 deposits, 5 withdrawals, and hidden
        ' 6 signed amount, 7 journal ID, 8 line number.
        Dim strCaptions() As String = {"Cleared", "Date", "Source", "Comment", "Deposits", "Withdrawals", "Amount", "Journal", "Line"}
        For c As Integer = 0 To 8
            flxRecon.Cols(c).Caption = strCaptions(c)
            ' Only the Cleared tick box can be edited; every other column is read-only.
            flxRecon.Cols(c).AllowEditing = (c = 0)
        Next
        flxRecon.Cols(0).DataType = GetType(Boolean)
        flxRecon.Cols(1).DataType = GetType(Date)
        flxRecon.Cols(1).Format = "d"
        flxRecon.Cols(3).Width = 240
        For c As Integer = 4 To 6
            flxRecon.Cols(c).DataType = GetType(Decimal)
            flxRecon.Cols(c).Format = "N2"
        Next
        For c As Integer = 6 To 8
            flxRecon.Cols(c).Visible = False
        Next
        If blnOpenViaCashBook Then WindowState = FormWindowState.Maximized
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        Dim Acct As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, False, "All Currencies", "",
                                         mEnums.PL_DepartmentReq.No, Nothing, False, "", Nothing, False)
        If Acct.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' Every query in SetupForm and the reload on a date change filter on this account number.
        txtAcct1.Text = GetAccountNumber(Acct.strPickedAcctDeptString)
        txtDesc1.Text = Acct.strPickedAccountDesc
        SetupForm()
    End Sub

    Private Sub dtpStatement_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStatement.ValueChanged
        ' Reloading rebuilds the grid, so any ticks not yet recorded are lost.
        If txtAcct1.Text <> "" Then SetupForm()
    End Sub

    ''' <summary>Lists the account's uncleared entries up to the statement date and works out the cleared balance.</summary>
    Friend Sub SetupForm()
        ' Keeps only the header row, so old entries never mix with the new list.
        flxRecon.Rows.Count = 1
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim comAcct As New SqlClient.SqlCommand("SELECT ISNULL(decOpenBalance, 0), ISNULL(decOpenBalanceF, 0), strCurrency FROM tblAccounts WHERE intGLNumber = @SQAcct", cn)
            comAcct.Parameters.AddWithValue("@SQAcct", txtAcct1.Text)
            Using dr As SqlClient.SqlDataReader = comAcct.ExecuteReader
                If Not dr.Read Then Throw New AccountNotFoundException("Bank account " & txtAcct1.Text & " was not found.")
                blnIsForeign = (CStr(dr.Item(2)) <> mSystemVariables.PL_HomeCurrencyCode)
                ' Column 1 is the foreign opening balance and column 0 the home one. A euro
                ' account in a rand home currency reads decOpenBalanceF.
                decClearedBefore = CDec(dr.Item(If(blnIsForeign, 1, 0)))
            End Using
            Dim strCleared As String = "EXISTS (SELECT 1 FROM tblBankRecTrans WHERE tblBankRecTrans.lngJourID = tblJournalEnt.lngJourID AND tblBankRecTrans.intLineNum = tblJournalEnt.intLineNum AND tblBankRecTrans.dteReconciled IS NOT NULL)"
            ' This sum has no date filter, so entries reconciled at any date count in the
            ' baseline.
            Dim comCleared As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decAmount), 0), ISNULL(SUM(decAmountF), 0) FROM tblJournalEnt WHERE intGLNumber = @SQAcct AND " & strCleared, cn)
            comCleared.Parameters.AddWithValue("@SQAcct", txtAcct1.Text)
            Using dr As SqlClient.SqlDataReader = comCleared.ExecuteReader
                dr.Read()
                decClearedBefore += CDec(dr.Item(If(blnIsForeign, 1, 0)))
            End Using
            ' Only entries dated on or before the statement date that are not yet reconciled are
            ' listed, oldest first. Journal ID and line number break ties on the same date.
            Dim comOpen As New SqlClient.SqlCommand("SELECT tblJournal.dteJournalDate, tblJournal.strSource, ISNULL(tblJournalEnt.strComment, tblJournal.strComment), " &
                                                    "tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decAmount, tblJournalEnt.decDebitsF, tblJournalEnt.decCreditsF, tblJournalEnt.decAmountF, tblJournalEnt.lngJourID, tblJournalEnt.intLineNum " &
                                                    "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " &
                                                    "WHERE tblJournalEnt.intGLNumber = @SQAcct AND tblJournal.dteJournalDate <= @SQDate AND NOT " & strCleared & " " &
                                                    "ORDER BY tblJournal.dteJournalDate, tblJournalEnt.lngJourID, tblJournalEnt.intLineNum", cn)
            comOpen.Parameters.AddWithValue("@SQAcct", txtAcct1.Text)
            comOpen.Parameters.AddWithValue("@SQDate", dtpStatement.Value.Date)
            Using dr As SqlClient.SqlDataReader = comOpen.ExecuteReader
                Do While dr.Read
                    Dim row As C1.Win.C1FlexGrid.Row = flxRecon.Rows.Add
                    ' Home accounts read debits, credits and amount from columns 3 to 5 of the
                    ' reader; foreign accounts read them from columns 6 to 8.
                    Dim intFirst As Integer = If(blnIsForeign, 6, 3)
                    row.Item(0) = False
                    row.Item(1) = CDate(dr.Item(0))
                    row.Item(2) = CStr(dr.Item(1))
                    ' Convert.ToString turns a null comment into an empty string rather than
                    ' failing.
                    row.Item(3) = Convert.ToString(dr.Item(2))
                    row.Item(4) = CDec(dr.Item(intFirst))
                    row.Item(5) = CDec(dr.Item(intFirst + 1))
                    row.Item(6) = CDec(dr.Item(intFirst + 2))
                    row.Item(7) = CLng(dr.Item(9))
                    row.Item(8) = CInt(dr.Item(10))
                Loop
            End Using
        Catch ex As Exception
            ' A failure part way through leaves an empty grid rather than a partial list.
            flxRecon.Rows.Count = 1
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Any state other than Closed is nonzero, so the connection is closed. Errors from
                ' closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        ' This runs even after an error, so the totals always match the grid as it stands.
        CalculateTotals()
    End Sub

    Private Sub CalculateTotals()
        Dim decCleared As Decimal = decClearedBefore
        For r As Integer = 1 To flxRecon.Rows.Count - 1
            ' The hidden signed amount is added, not the deposit or withdrawal columns. With a
            ' baseline of 1200 and ticks of 300 and -50, the cleared balance is 1450. A statement
            ' balance of 1500 then leaves a difference of 50.
            If CBool(flxRecon.Item(r, 0)) Then decCleared += CDec(flxRecon.Item(r, 6))
        Next
        nudCleared.Value = decCleared
        nudDifference.Value = nudStatement.Value - decCleared
    End Sub

    Private Sub flxRecon_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxRecon.AfterEdit
        ' Ticking or unticking a row updates the totals at once.
        CalculateTotals()
    End Sub

    Private Sub nudStatement_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudStatement.ValueChanged
        CalculateTotals()
    End Sub

    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        Dim tr As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' All ticked rows are written in one transaction, so a failure on any row leaves none
            ' of them reconciled.
            tr = cn.BeginTransaction
            For r As Integer = 1 To flxRecon.Rows.Count - 1
                If Not CBool(flxRecon.Item(r, 0)) Then Continue For
                Dim comMark As New SqlClient.SqlCommand("UPDATE tblBankRecTrans SET dteReconciled = @SQRecon WHERE lngJourID = @SQJourID AND intLineNum = @SQLine", cn, tr)
                comMark.Parameters.AddWithValue("@SQRecon", dtpStatement.Value.Date)
                comMark.Parameters.AddWithValue("@SQJourID", CLng(flxRecon.Item(r, 7)))
                comMark.Parameters.AddWithValue("@SQLine", CInt(flxRecon.Item(r, 8)))
                ' No row updated means the entry has no tblBankRecTrans row. A new one is added,
                ' taking its source and journal date from the grid.
                If comMark.ExecuteNonQuery() = 0 Then
                    Dim comAdd As New SqlClient.SqlCommand("INSERT INTO tblBankRecTrans (strSource, lngJourID, intLineNum, dteJourDate, dteReconciled) VALUES (@SQSource, @SQJourID, @SQLine, @SQDate, @SQRecon)", cn, tr)
                    comAdd.Parameters.AddWithValue("@SQSource", CStr(flxRecon.Item(r, 2)))
                    comAdd.Parameters.AddWithValue("@SQJourID", CLng(flxRecon.Item(r, 7)))
                    comAdd.Parameters.AddWithValue("@SQLine", CInt(flxRecon.Item(r, 8)))
                    comAdd.Parameters.AddWithValue("@SQDate", CDate(flxRecon.Item(r, 1)))
                    comAdd.Parameters.AddWithValue("@SQRecon", dtpStatement.Value.Date)
                    comAdd.ExecuteNonQuery()
                End If
            Next
            tr.Commit()
        Catch ex As Exception
            If tr IsNot Nothing Then tr.Rollback()
            ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips the reload, so the user's ticks stay in place after an error.
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        ' The recorded entries now fall into the baseline and drop out of the list, so the cleared
        ' balance shown stays the same.
        SetupForm()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
