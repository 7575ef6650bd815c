' Checks a saved journal's profit center allocations against account settings, sums the GL lines
' of the flxEntries grid into debit and credit totals, shows or hides its currency columns, and
' looks up AP/AR exchange rates. The database methods share the form connection cn, open it when
' it is closed, and close it in Finally, so a caller holding cn open finds it closed afterwards.
' The grid code relies on one column layout: column 1 holds the line type, 8 the debit, 9 the
' credit, and 10 to 12 the currency columns.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "             Methods"
    ''' <summary>
    ''' Returns True when nothing conflicts, when the journal predates last year's start, or when
    ''' the user agrees to drop the allocations. Returns False when the user declines, and also
    ''' after an exception, because the Catch path ends without a Return and the Boolean default is
    ''' False.
    ''' </summary>
    Private Function AllowProfitCenterAlloc(DocumentNumber As String) As Boolean
        Dim DialogResult As DialogResult

        Dim trnAllow As SqlTransaction = Nothing

        Try

            'Open SQL Connection if not already

            If cn.State <> ConnectionState.Open Then

                cn.Open()

            End If

            'Begin Transaction

            trnAllow = cn.BeginTransaction()

            'Get Details of Journal Header

            Dim JournalID As Int64 = Nothing
            Dim JournalDate As Date = Nothing

            Dim BrokenText As String = ""

            Dim CurrentFiscalYear As Boolean = False

            ' If no header row matches, JournalID stays 0 and JournalDate stays at Date's default
            ' minimum value, so the date test below falls through to Return True. If several rows
            ' match, the last one read wins.
            Dim cmd As New SqlCommand("SELECT lngJourID, dteJournalDate FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID", cn, trnAllow)

            cmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)

            'Store Document Number & Determine Fiscal Year

            Using reader As SqlDataReader = cmd.ExecuteReader

                While reader.Read

                    JournalID = reader.Item(0)
                    JournalDate = reader.Item(1)

                End While

                reader.Close()

            End Using

            'Determine Financial Year

            If JournalDate >= NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then

                ' Dates on or after the current year start use the live tables. Dates from last
                ' year's start up to that point use the LY tables. Anything earlier is allowed
                ' without a check.
                CurrentFiscalYear = True

            ElseIf JournalDate >= NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted Then

                CurrentFiscalYear = False

            Else

                Return True

            End If

            'Get All GL Accounts that Broke Rules

            Dim cmdCheck As New SqlCommand

            cmdCheck.Connection = cn

            cmdCheck.Transaction = trnAllow


            ' Finds each account, listed once because of DISTINCT, that has center lines on this
            ' journal while its account row has bitAllowCenters = 0 and an intAccType other than
            ' 3.
            If CurrentFiscalYear = True Then

                'Check Profit Center Allocations

                cmdCheck.CommandText = "SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEnt as c INNER JOIN tblJournalEnt as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN " &
                                       "tblAccounts as b ON a.intGLNumber = b.intGLNumber " &
                                       "WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 0 AND intAccType <> 3))"

            Else

                'Check Profit Center Allocations

                cmdCheck.CommandText = "SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEntLY as c INNER JOIN tblJournalEntLY as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN " &
                                       "tblAccountsLY as b ON a.intGLNumber = b.intGLNumber " &
                                       "WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 0 AND intAccType <> 3))"

            End If

            cmdCheck.Parameters.AddWithValue("@SQJournal", JournalID)


            Using reader As SqlDataReader = cmdCheck.ExecuteReader

                While reader.Read

                    ' Builds a newline-separated "number - description" list. An empty result
                    ' means no account broke the rule.
                    BrokenText &= reader.Item(0) & " - " & reader.Item(1) & vbNewLine


                End While

                reader.Close()

            End Using

            If BrokenText.Length > 0 Then

                'Prompt for Decision

                DialogResult = MessageBox.Show("Profit Center Allocations have been Deactivated for the following Accounts. If you proceed, all " &
                                                    "Profit Center Allocations will be removed from the Transaction, and need to be reassigned." & vbNewLine & vbNewLine & BrokenText,
                                                    Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Yes deletes every allocation for the journal, not only those on the listed
                ' accounts, and the deletion runs inside the same transaction as the reads.
                If DialogResult = DialogResult.Yes Then

                    'Execute Removal

                    If CurrentFiscalYear = True Then

                        'Remove Allocations

                        Dim cmdDelete As New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, trnAllow)

                        cmdDelete.Parameters.AddWithValue("@SQJournal", JournalID)

                        cmdDelete.ExecuteNonQuery()

                    Else

                        'Remove Alloctions

                        Dim cmdDelete As New SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, trnAllow)

                        cmdDelete.Parameters.AddWithValue("@SQJournal", JournalID)

                        cmdDelete.ExecuteNonQuery()

                    End If

                Else

                    Return False

                End If

            Else

                Return True

            End If

            ' Only the path that performed a deletion reaches this commit.
            trnAllow.Commit()

            Return True

        Catch ex As Exception
            ' The rollback has its own Try so that a failing rollback cannot hide the original
            ' exception from the error dialog.
            Try
                If trnAllow IsNot Nothing Then
                    trnAllow.Rollback()
                End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)

        Finally

            Try

                ' Zero is ConnectionState.Closed, so this closes any connection that is in another
                ' state.
                If cn.State <> 0 Then

                    cn.Close()

                End If

            Catch
            End Try


        End Try


    End Function
    ''' <summary>
    ''' Starts at row 1, skipping the grid's header row. Only rows whose type equals "GL", compared
    ''' case-insensitively, are counted.
    ''' </summary>
    Private Sub CalcGLTotals()
        Try

            Dim dbTotDebits As Decimal = 0
            Dim dbTotCredits As Decimal = 0

            For i = 1 To flxEntries.Rows.Count - 1

                'GL Line

                If StrComp(flxEntries(i, 1), "GL", CompareMethod.Text) = 0 Then

                    'Add Totals

                    dbTotDebits = dbTotDebits + flxEntries(i, 8)
                    dbTotCredits = dbTotCredits + flxEntries(i, 9)

                    'Account Check - If Revaluation Account then Inverse

                    If Not IsNothing(flxEntries(i, 13)) Then

                        ' When column 13 is set, the line also counts on the opposite side. If
                        ' column 14 has text, the amount comes from column 16; otherwise the
                        ' line's own amount is mirrored. Example: debit 100 and column 16 = 95
                        ' adds 100 to debits and 95 to credits. Without column 14, debit 100 adds
                        ' 100 to both totals.
                        If Not IsNothing(flxEntries(i, 14)) AndAlso CStr(flxEntries(i, 14)).Length > 0 Then

                            'Reverse

                            If CDec(flxEntries(i, 8)) <> 0 Then

                                dbTotCredits = dbTotCredits + flxEntries(i, 16)

                            Else

                                dbTotDebits = dbTotDebits + flxEntries(i, 16)

                            End If

                        Else

                            If CDec(flxEntries(i, 8)) <> 0 Then

                                dbTotCredits = dbTotCredits + flxEntries(i, 8)

                            Else

                                dbTotDebits = dbTotDebits + flxEntries(i, 9)

                            End If


                        End If

                    End If

                End If

            Next

            ' Rounding to two places happens before the comparison, so differences below a cent do
            ' not turn the labels red.
            nudDebits.Value = Math.Round(dbTotDebits, 2)
            nudCredits.Value = Math.Round(dbTotCredits, 2)

            If nudDebits.Value <> nudCredits.Value Then

                lblDebits.ForeColor = Color.Red
                lblCredits.ForeColor = Color.Red

            Else

                lblDebits.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                lblCredits.ForeColor = Color.FromKnownColor(KnownColor.ControlText)

            End If

            If (nudDebits.Value > 0) Or (nudCredits.Value > 0) Then

                ' Approvers are rebound only when at least one total is positive. An all-zero
                ' entry leaves the approver list as it was.
                Call BindApprovers(True, 0)

            End If

        Catch ex As Exception
            ' On an exception the totals controls keep their previous values, because they are
            ' assigned only after the loop finishes.
            ErrorDialog.Show(ex, Me, False)

        End Try
    End Sub
    ''' <summary>
    ''' Unlike CheckCurColRequired, this also shows the columns when a GL line has zero debit and
    ''' zero credit. That covers revaluation lines whose amounts come from the currency columns.
    ''' Both "A" and "GL" are matched as case-sensitive substrings.
    ''' </summary>
    Private Sub CheckCurColRequiredForRevaluation()
        Dim ShowCurCol As Boolean = False

        For i = 1 To flxEntries.Rows.Count - 1

            If CStr(flxEntries(i, 1)).Contains("A") Then

                'Show Currency Column

                ShowCurCol = True
                ' One qualifying row is enough, so the scan stops at the first match.
                Exit For

            ElseIf CStr(flxEntries(i, 1)).Contains("GL") And (CDec(flxEntries(i, 8)) = 0 And CDec(flxEntries(i, 9)) = 0) Then

                ShowCurCol = True
                Exit For

            End If

        Next

        'Show / Hide Currency Column
        If ShowCurCol = True Then

            flxEntries.Cols(10).Visible = True
            flxEntries.Cols(11).Visible = True
            flxEntries.Cols(12).Visible = True

        Else

            flxEntries.Cols(10).Visible = False
            flxEntries.Cols(11).Visible = False
            flxEntries.Cols(12).Visible = False

        End If
    End Sub
    ''' <summary>
    ''' Considers only rows with a value in column 10 whose type contains "A". If no row qualifies,
    ''' or the grid has only its header row, columns 10 to 12 are hidden.
    ''' </summary>
    Private Sub CheckCurColRequired()
        Dim ShowCurCol As Boolean = False

        For i = 1 To flxEntries.Rows.Count - 1

            'Check All Lines where Col 10 not Null, i.e. are AP/AR

            If Not IsNothing(flxEntries(i, 10)) Then

                If CStr(flxEntries(i, 1)).Contains("A") Then

                    'Show Currency Column

                    ShowCurCol = True
                    Exit For


                End If

            End If

        Next

        'Show / Hide Currency Column
        If ShowCurCol = True Then

            flxEntries.Cols(10).Visible = True
            flxEntries.Cols(11).Visible = True
            flxEntries.Cols(12).Visible = True

        Else

            flxEntries.Cols(10).Visible = False
            flxEntries.Cols(11).Visible = False
            flxEntries.Cols(12).Visible = False

        End If

    End Sub
    ''' <summary>
    ''' The home currency short-circuits to 1 without a query, using a case-insensitive code match.
    ''' </summary>
    Private Function LoadExchangeRateAPAR(ByVal strCurrencyCode As String) As Decimal
        Dim dblRet As Decimal = 1

        If StrComp(strCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then

            Return 1

        End If

        'Use Document Date on Entry as Rate Date

        Dim docDate As Date = dtpDate.Value

        Try

            If cn.State <> ConnectionState.Open Then

                cn.Open()

            End If

            'Load Rate

            Dim cmd As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = " &
                                      "(SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)

            cmd.Parameters.AddWithValue("@SQCurrency", strCurrencyCode)
            cmd.Parameters.AddWithValue("@SQTransDate", docDate)

            Using reader As SqlDataReader = cmd.ExecuteReader

                If reader.HasRows = True Then

                    reader.Read()

                    ' If several rows share that latest date, the first one returned is used.
                    dblRet = reader.Item(0)

                End If

                reader.Close()

            End Using

            ' Any failure is shown to the user and returns 1.
            Return dblRet

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally

            Try

                If cn.State <> 0 Then

                    cn.Close()

                End If

            Catch
            End Try

        End Try

        Return dblRet


    End Function
#End Region

End Class
End Namespace
