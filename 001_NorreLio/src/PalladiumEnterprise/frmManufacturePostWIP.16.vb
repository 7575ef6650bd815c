' Writes profit-center allocation rows for the journal identified by lngJournalID, in three passes
' over the labour, machinery and overhead grids of the WIP posting form. For each grid row that
' yields a center and a GL account, it reads that journal's center-enabled lines back from
' tblJournalEnt (or the LY tables) and keeps those whose GL number matches the row's account. It
' then builds a clCenters collection holding one clCenterLines per matched line, each with a
' single 100 percent clCenterLine, and inserts one tblCenterEnt row per center line. Every query
' and insert runs on the connection cn inside the caller's transaction. The reader over the
' journal lines is closed before the inserts for that row start. The uidProfitCenter value, which
' is not declared in this method, carries each row's center from the lookup step to the insert
' step.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings.mDataTypes
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings.mSysFunctions
Imports NorreLio.Palladium.Common.Settings
Imports C1.C1Excel
Imports NorreLio.Palladium.Common.Settings.mFuncReportDesign
Imports NorreLio.PalladiumEnterprise.HQControl.HQService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the journal lines through Trans, so lines written earlier in the same uncommitted
    ''' transaction are visible here. Any ArgumentException thrown below leaves the method with the
    ''' inserts already executed still pending in Trans, and the caller decides what happens to
    ''' them.
    ''' </summary>
    Private Sub WriteCenterEntries(ByRef Trans As SqlClient.SqlTransaction, ByVal DocumentNumber As String)
        ' Initialize variables
        Dim i As Integer
        ' Grid column that supplies the amount to allocate. It is set to 16 once before the labour
        ' loop and is still 16 when the machinery loop reads it.
        Dim ColumnNo As Integer
        Dim CenterAccount As String
        ' Grid column holding the labour or machinery code. That code is both the emptiness test
        ' for a row and the key for the table lookup.
        Dim IDAcct As Integer
        Dim decTempJourEnt As Decimal
        ' Selects the table set. False reads tblJournalEnt/tblAccounts and writes tblCenterEnt;
        ' True uses tblJournalEntLY/tblAccountsLY and writes tblCenterEntLY.
        Dim PostingYear As Boolean
        ' Recreated for each qualifying grid row, so each row's insert loop only sees the journal
        ' lines matched for that row and never re-inserts an earlier row's lines.
        Dim Centers As clCenters
        Dim JourEntCmd As SqlClient.SqlCommand
        Dim CenterEntCmd As SqlClient.SqlCommand
        Dim CentersLinesObj As clCenterLines
        Dim CenterLineObj As clCenterLine

        ' Labour
        ColumnNo = 16
        IDAcct = 2
        ' Starts at 1 because row 0 of a C1FlexGrid is its fixed header row by default. Rows.Count
        ' - 1 is the last data row, so an empty grid runs no iterations.
        For i = 1 To Me.flxLabour.Rows.Count - 1
            ' CStr turns an empty (Nothing) cell into an empty string, so Len gives 0 and the row
            ' is skipped before any database access.
            If Len(CStr(flxLabour.Item(i, IDAcct))) > 0 Then

                ' Cleared on every row so the previous row's account can't carry over. If the
                ' labour record has a null GL number, this stays empty, no journal line matches
                ' below, and nothing is written for the row.
                CenterAccount = String.Empty
                ' Looks up the labour code's center and GL account inside Trans. This reader is
                ' closed before the journal query opens another one, since a connection without
                ' MARS allows only one open reader at a time.
                Dim CmdT As New SqlClient.SqlCommand("SELECT uidCenterID,intGLNumber FROM tblManLabour WHERE strLabCode = @SQstrLabCode", cn, Trans)
                CmdT.Parameters.AddWithValue("@SQstrLabCode", CStr(flxLabour.Item(i, 2)))
                Using DbRdT As SqlDataReader = CmdT.ExecuteReader
                    With DbRdT
                        If .HasRows Then
                            ' Only the first returned row is read. If several tblManLabour rows
                            ' share the code, the others are ignored.
                            .Read()
                            If Not .IsDBNull(0) Then
                                ' uidProfitCenter is assigned on every path of this block,
                                ' including the null and no-row cases. A previous row's center
                                ' therefore never leaks into this one, even though the value lives
                                ' outside this method.
                                uidProfitCenter = .Item(0)
                            Else
                                uidProfitCenter = Guid.Empty
                            End If

                            If Not .IsDBNull(1) Then
                                CenterAccount = .Item(1)
                            End If
                        Else
                            ' An unknown labour code clears the center, so the check below skips
                            ' the row.
                            uidProfitCenter = Guid.Empty
                        End If
                    End With
                    DbRdT.Close()
                End Using

                ' Rows without a center produce no allocation rows and issue no journal query.
                If uidProfitCenter <> Guid.Empty Then

                    ' Initialize variables
                    Centers = New clCenters

                    ' Create command
                    JourEntCmd = New SqlClient.SqlCommand
                    ' The journal query is rebuilt and run once per qualifying grid row. For
                    ' example, five labour rows with centers read the same journal five times.
                    With JourEntCmd
                        .Connection = cn
                        .Transaction = Trans

                        ' Build sql to gather data
                        If Not PostingYear Then
                            ' Returns every line of the journal whose account allows centers and
                            ' whose intAccType is not 3. The join supplies the description and
                            ' account type that the collection below needs.
                            .CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                                "FROM tblJournalEnt as a INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber " & _
                                "WHERE (a.lngJourID = @SQJournal) " & _
                                "AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"
                        Else
                            ' Same query against the LY journal and account tables, so the account
                            ' filter and type come from the LY chart.
                            .CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                                "FROM tblJournalEntLY as a INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber " & _
                                "WHERE (a.lngJourID = @SQJournal) " & _
                                "AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
                        End If
                        ' lngJournalID is not declared in this method. It picks the journal to
                        ' read here and is written again into every inserted center row.
                        .Parameters.AddWithValue("@SQJournal", lngJournalID)

                        ' Get records
                        Using JourEntDr As SqlDataReader = .ExecuteReader

                            ' Read JourEnt records
                            Do While JourEntDr.Read

                                ' Find operational records to process
                                If CStr(JourEntDr(1)) = CenterAccount Then

                                    ' Initialize variables
                                    CentersLinesObj = New clCenterLines

                                    ' Load record into global object
                                    With CentersLinesObj
                                        ' The journal line number is the key under which the
                                        ' center line is added to Centers, and it is written to
                                        ' intLineNum on insert.
                                        .JournalLineNo = CLng(JourEntDr(0))
                                        .AcctNumber = JourEntDr(1)
                                        .AcctDescription = JourEntDr(2)
                                        ' AccountType later decides which side gets the amount at
                                        ' insert time, so it must be one of the four types handled
                                        ' there.
                                        .AccountType = JourEntDr(3)

                                        ' Main account object
                                        Select Case CInt(JourEntDr(3))
                                            ' Exactly one of Revenue, Expense, Asset or Liability
                                            ' receives the journal amount with its sign, and the
                                            ' other three are zeroed. For example, an
                                            ' operating-expense line of 300 gives Expense 300 and
                                            ' zeros elsewhere.
                                            Case PL_AccountType.Revenue
                                                .Revenue = JourEntDr(4)
                                                .Expense = CDec(0)
                                                .Asset = CDec(0)
                                                .Liability = CDec(0)

                                            Case PL_AccountType.OperatingExpense
                                                .Revenue = CDec(0)
                                                .Expense = CDec(JourEntDr(4))
                                                .Asset = CDec(0)
                                                .Liability = CDec(0)

                                            Case PL_AccountType.Asset
                                                .Revenue = CDec(0)
                                                .Expense = CDec(0)
                                                .Asset = CDec(JourEntDr(4))
                                                .Liability = CDec(0)

                                            Case PL_AccountType.Liability
                                                .Revenue = CDec(0)
                                                .Expense = CDec(0)
                                                .Asset = CDec(0)
                                                .Liability = CDec(JourEntDr(4))

                                            Case Else
                                                ' Any other account type stops the whole method
                                                ' here. Inserts already executed for earlier grid
                                                ' rows remain pending in Trans.
                                                Throw New ArgumentException("Account Type Invalid for Centers")
                                        End Select
                                    End With

                                    ' Add each line to the main collection
                                    Centers.Add(CentersLinesObj)

                                    ' Initialize variables
                                    CenterLineObj = New clCenterLine
                                    With CenterLineObj
                                        ' Each matched journal line gets a single center line that
                                        ' carries 100 percent of the grid amount to this row's
                                        ' center.
                                        .CenterDesc = "Auto Assign"
                                        If CDec(JourEntDr(4)) > 0 Then
                                            ' The allocated amount comes from column ColumnNo (16)
                                            ' of the labour row, not from the journal line's own
                                            ' amount.
                                            .Amount = flxLabour.Item(i, ColumnNo)
                                        Else
                                            .Amount = flxLabour.Item(i, ColumnNo)
                                        End If

                                        ' A fixed 100 percent, because the whole grid amount goes
                                        ' to the one center found for this row.
                                        .Percent = 100

                                        ' The center found for this labour code is applied to
                                        ' every journal line whose GL number matches the code's
                                        ' account.
                                        .CenterID = uidProfitCenter
                                    End With

                                    ' Add the new record to the collection
                                    Centers.LineByJournal(JourEntDr(0)).Add(CenterLineObj)
                                End If
                            Loop

                            ' Close reader
                            JourEntDr.Close()
                        End Using
                    End With

                    ' Create command to write data
                    CenterEntCmd = New SqlClient.SqlCommand
                    ' One insert command is prepared per grid row and reused for every center line
                    ' of that row; only its parameters change.
                    With CenterEntCmd
                        ' Set basic properties
                        .Connection = cn
                        .Transaction = Trans

                        ' Set command text
                        If Not PostingYear Then
                            ' Each center line becomes one row keyed by journal ID and line
                            ' number. decAmount keeps the signed amount, while decDebits and
                            ' decCredits hold its magnitude on one side only.
                            .CommandText = "INSERT INTO tblCenterEnt (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                                        "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                        Else
                            ' LY variant of the insert, chosen by the same PostingYear flag as the
                            ' query, so reads and writes always use the same year's tables.
                            .CommandText = "INSERT INTO tblCenterEntLY (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                                        "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                        End If

                        ' Process object
                        For Each CentersLinesObj In Centers
                            ' Nested loops visit each clCenterLines in Centers and each
                            ' clCenterLine inside it, so one insert runs per center line.
                            For Each CenterLineObj In CentersLinesObj
                                ' The command is reused, so parameters must be cleared first.
                                ' Adding the same names again would declare them twice and the
                                ' insert would fail.
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@SQuidCenterID", CenterLineObj.CenterID)
                                .Parameters.AddWithValue("@SQlngJourID", lngJournalID)
                                .Parameters.AddWithValue("@SQintLineNum", CentersLinesObj.JournalLineNo)
                                .Parameters.AddWithValue("@SQdecAmount", CenterLineObj.Amount)
                                Select Case CentersLinesObj.AccountType
                                    ' For revenue and liability lines, a positive amount is a
                                    ' credit and a negative one is a debit of its absolute value.
                                    ' For example, -250 writes decAmount -250, decDebits 250 and
                                    ' decCredits 0.
                                    Case PL_AccountType.Revenue, PL_AccountType.Liability
                                        decTempJourEnt = CenterLineObj.Amount
                                        If decTempJourEnt > 0 Then  ' Credits
                                            .Parameters.AddWithValue("@SQdecDebits", CDec(0))
                                            .Parameters.AddWithValue("@SQdecCredits", decTempJourEnt)
                                        ElseIf decTempJourEnt < 0 Then ' Debits
                                            ' Negated so the debit column always holds a positive
                                            ' magnitude; the sign survives only in decAmount.
                                            decTempJourEnt = decTempJourEnt * -1
                                            .Parameters.AddWithValue("@SQdecDebits", decTempJourEnt)
                                            .Parameters.AddWithValue("@SQdecCredits", CDec(0))
                                        Else
                                            ' A zero grid amount on a matched line aborts the
                                            ' method. A labour row whose account matches a journal
                                            ' line therefore needs a nonzero value in column 16.
                                            Throw New ArgumentException("Amount can't be zero in allocations.")
                                        End If
                                    ' Asset and operating-expense lines use the opposite rule:
                                    ' positive is a debit and negative is a credit. For example,
                                    ' 120 writes decDebits 120 and decCredits 0, and -40 writes
                                    ' decCredits 40.
                                    Case PL_AccountType.Asset, PL_AccountType.OperatingExpense
                                        decTempJourEnt = CenterLineObj.Amount
                                        If decTempJourEnt > 0 Then  ' Debits
                                            .Parameters.AddWithValue("@SQdecDebits", decTempJourEnt)
                                            .Parameters.AddWithValue("@SQdecCredits", CDec(0))
                                        ElseIf decTempJourEnt < 0 Then ' Credits
                                            decTempJourEnt = decTempJourEnt * -1
                                            .Parameters.AddWithValue("@SQdecDebits", CDec(0))
                                            .Parameters.AddWithValue("@SQdecCredits", decTempJourEnt)
                                        Else
                                            ' Same zero rule as for revenue and liability lines: a
                                            ' zero amount stops the method with inserts already
                                            ' made pending in Trans.
                                            Throw New ArgumentException("Amount can't be zero in allocations.")
                                        End If
                                    Case Else
                                        ' Any type other than the four mapped above is rejected
                                        ' here, so no row is written without a debit/credit split.
                                        Throw New ArgumentException("Account Type cannot be equity in centers allocations.")
                                End Select
                                ' The comment text is the current user's name, the separator " -
                                ' ", and today's date in the system short-date format.
                                Dim sbComment As String = String.Concat(PL_oCurrentUser.UserName, " - ")
                                sbComment = sbComment & Format(Date.Today, "SHORT DATE")
                                ' Cut to the first 50 characters. A 45-character user name plus
                                ' the 3-character separator leaves room for only 2 characters of
                                ' the date.
                                sbComment = Mid$(sbComment, 1, 50)
                                .Parameters.AddWithValue("@SQstrComment", sbComment)
                                ' Runs inside Trans, so the row persists only if the caller
                                ' commits the transaction.
                                .ExecuteNonQuery()
                            Next
                        Next
                    End With
                End If
            End If
        Next

        ' Machinery
        IDAcct = 2
        ' Same flow as the labour pass, driven by flxMachinery and tblManMachinery. ColumnNo still
        ' holds 16 from above, so machinery amounts are also read from column 16.
        For i = 1 To Me.flxMachinery.Rows.Count - 1
            ' IDAcct was reassigned the same value, 2, so column 2 holds the machinery code both
            ' for this test and for the lookup.
            If Len(CStr(flxMachinery.Item(i, IDAcct))) > 0 Then

                ' Reset per row as in the labour pass. A machinery record with a null GL number
                ' leaves nothing to match, so no rows are written for it.
                CenterAccount = String.Empty
                ' Runs inside Trans, and its reader is closed before the journal query below opens
                ' another reader on cn.
                Dim CmdT As New SqlClient.SqlCommand("SELECT uidCenterID,intGLNumber FROM tblManMachinery WHERE strMachCode = @SQstrMachCode", cn, Trans)
                CmdT.Parameters.AddWithValue("@SQstrMachCode", CStr(flxMachinery.Item(i, 2)))
                Using DbRdT As SqlDataReader = CmdT.ExecuteReader
                    With DbRdT
                        If .HasRows Then
                            .Read()
                            If Not .IsDBNull(0) Then
                                ' Only the first tblManMachinery row for the code is read; a null
                                ' center becomes Guid.Empty.
                                uidProfitCenter = .Item(0)
                            Else
                                uidProfitCenter = Guid.Empty
                            End If

                            If Not .IsDBNull(1) Then
                                CenterAccount = .Item(1)
                            End If
                        Else
                            ' An unknown machinery code clears the center, so the row is skipped.
                            uidProfitCenter = Guid.Empty
                        End If
                    End With
                    DbRdT.Close()
                End Using

                ' A machinery row gets allocations only when its record has a center; otherwise no
                ' journal query is made.
                If uidProfitCenter <> Guid.Empty Then

                    ' Initialize variables
                    Centers = New clCenters

                    ' Create command
                    JourEntCmd = New SqlClient.SqlCommand
                    ' Built fresh for every machinery row with a center, so the journal is read
                    ' once per such row.
                    With JourEntCmd
                        .Connection = cn
                        .Transaction = Trans

                        ' Build sql to gather data
                        If Not PostingYear Then
                            ' Same center-enabled filter as in the labour pass, excluding
                            ' intAccType 3 accounts from the lines considered.
                            .CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                                "FROM tblJournalEnt as a INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber " & _
                                "WHERE (a.lngJourID = @SQJournal) " & _
                                "AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"
                        Else
                            .CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                                "FROM tblJournalEntLY as a INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber " & _
                                "WHERE (a.lngJourID = @SQJournal) " & _
                                "AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
                        End If
                        .Parameters.AddWithValue("@SQJournal", lngJournalID)

                        ' Get records
                        Using JourEntDr As SqlDataReader = .ExecuteReader

                            ' Read JourEnt records
                            Do While JourEntDr.Read

                                ' Find operational records to process
                                If CStr(JourEntDr(1)) = CenterAccount Then

                                    ' Initialize variables
                                    CentersLinesObj = New clCenterLines

                                    ' Load record into global object
                                    With CentersLinesObj
                                        ' The line number becomes the key under which the center
                                        ' line is added and the intLineNum written below.
                                        .JournalLineNo = CLng(JourEntDr(0))
                                        .AcctNumber = JourEntDr(1)
                                        .AcctDescription = JourEntDr(2)
                                        .AccountType = JourEntDr(3)

                                        ' Main account object
                                        Select Case CInt(JourEntDr(3))
                                            ' The journal amount is placed in the single field
                                            ' matching its account type, exactly as for labour
                                            ' lines.
                                            Case PL_AccountType.Revenue
                                                .Revenue = JourEntDr(4)
                                                .Expense = CDec(0)
                                                .Asset = CDec(0)
                                                .Liability = CDec(0)

                                            Case PL_AccountType.OperatingExpense
                                                .Revenue = CDec(0)
                                                .Expense = CDec(JourEntDr(4))
                                                .Asset = CDec(0)
                                                .Liability = CDec(0)

                                            Case PL_AccountType.Asset
                                                .Revenue = CDec(0)
                                                .Expense = CDec(0)
                                                .Asset = CDec(JourEntDr(4))
                                                .Liability = CDec(0)

                                            Case PL_AccountType.Liability
                                                .Revenue = CDec(0)
                                                .Expense = CDec(0)
                                                .Asset = CDec(0)
                                                .Liability = CDec(JourEntDr(4))

                                            Case Else
                                                ' An account type outside the four handled aborts
                                                ' the method here as well, after any inserts already
                                                ' made in Trans.
                                                Throw New ArgumentException("Account Type Invalid for Centers")
                                        End Select
                                    End With

                                    ' Add each line to the main collection
                                    Centers.Add(CentersLinesObj)

                                    ' Initialize variables
                                    CenterLineObj = New clCenterLine
                                    With CenterLineObj
                                        .CenterDesc = "Auto Assign"
                                        If CDec(JourEntDr(4)) > 0 Then
                                            ' The allocated amount is column 16 of the machinery
                                            ' row, not the journal line's amount.
                                            .Amount = flxMachinery.Item(i, ColumnNo)
                                        Else
                                            .Amount = flxMachinery.Item(i, ColumnNo)
                                        End If

                                        .Percent = 100

                                        ' Every journal line matching this machine's account is
                                        ' allocated 100 percent to the machine's center.
                                        .CenterID = uidProfitCenter
                                    End With

                                    ' Add the new record to the collection
                                    Centers.LineByJournal(JourEntDr(0)).Add(CenterLineObj)
                                End If
                            Loop

                            ' Close reader
                            JourEntDr.Close()
                        End Using
                    End With

                    ' Create command to write data
                    CenterEntCmd = New SqlClient.SqlCommand
                    ' The insert command is reused for every center line of this machinery row.
                    With CenterEntCmd
                        ' Set basic properties
                        .Connection = cn
                        .Transaction = Trans

                        ' Set command text
                        If Not PostingYear Then
                            .CommandText = "INSERT INTO tblCenterEnt (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                                        "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                        Else
                            ' LY insert target, matching the LY tables read above when PostingYear
                            ' is True.
                            .CommandText = "INSERT INTO tblCenterEntLY (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                                        "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                        End If

                        ' Process object
                        For Each CentersLinesObj In Centers
                            ' One insert per center line. Since each clCenterLines receives one
                            ' center line, this is one row per matched journal line.
                            For Each CenterLineObj In CentersLinesObj
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@SQuidCenterID", CenterLineObj.CenterID)
                                .Parameters.AddWithValue("@SQlngJourID", lngJournalID)
                                .Parameters.AddWithValue("@SQintLineNum", CentersLinesObj.JournalLineNo)
                                .Parameters.AddWithValue("@SQdecAmount", CenterLineObj.Amount)
                                ' Same debit/credit mapping as for labour. For example, a
                                ' machinery amount of 80 writes decDebits 80 on an asset line and
                                ' decCredits 80 on a revenue line.
                                Select Case CentersLinesObj.AccountType
                                    Case PL_AccountType.Revenue, PL_AccountType.Liability
                                        decTempJourEnt = CenterLineObj.Amount
                                        If decTempJourEnt > 0 Then  ' Credits
                                            .Parameters.AddWithValue("@SQdecDebits", CDec(0))
                                            .Parameters.AddWithValue("@SQdecCredits", decTempJourEnt)
                                        ElseIf decTempJourEnt < 0 Then ' Debits
                                            decTempJourEnt = decTempJourEnt * -1
                                            .Parameters.AddWithValue("@SQdecDebits", decTempJourEnt)
                                            .Parameters.AddWithValue("@SQdecCredits", CDec(0))
                                        Else
                                            ' A zero machinery amount on a matched revenue or
                                            ' liability line aborts the method.
                                            Throw New ArgumentException("Amount can't be zero in allocations.")
                                        End If
                                    Case PL_AccountType.Asset, PL_AccountType.OperatingExpense
                                        decTempJourEnt = CenterLineObj.Amount
                                        If decTempJourEnt > 0 Then  ' Debits
                                            .Parameters.AddWithValue("@SQdecDebits", decTempJourEnt)
                                            .Parameters.AddWithValue("@SQdecCredits", CDec(0))
                                        ElseIf decTempJourEnt < 0 Then ' Credits
                                            decTempJourEnt = decTempJourEnt * -1
                                            .Parameters.AddWithValue("@SQdecDebits", CDec(0))
                                            .Parameters.AddWithValue("@SQdecCredits", decTempJourEnt)
                                        Else
                                            Throw New ArgumentException("Amount can't be zero in allocations.")
                                        End If
                                    Case Else
                                        Throw New ArgumentException("Account Type cannot be equity in centers allocations.")
                                End Select
                                Dim sbComment As String = String.Concat(PL_oCurrentUser.UserName, " - ")
                                sbComment = sbComment & Format(Date.Today, "SHORT DATE")
                                ' Same 50-character cut of the user name and date as in the labour
                                ' pass.
                                sbComment = Mid$(sbComment, 1, 50)
                                .Parameters.AddWithValue("@SQstrComment", sbComment)
                                ' Executes within Trans; nothing is committed here.
                                .ExecuteNonQuery()
                            Next
                        Next
                    End With
                End If
            End If
        Next

        ' Overheads
        For i = 1 To Me.flxOverheads.Rows.Count - 1
            ' Overhead rows are matched by the account number that GetAccountNumber returns for
            ' column 2, not by a code lookup in a table. An empty result skips the row.
            If Len(GetAccountNumber(flxOverheads.Item(i, 2))) > 0 Then

                ' GetAccountNumber is called again for the same cell. Its result is compared as a
                ' string with each journal line's GL number.
                CenterAccount = GetAccountNumber(flxOverheads.Item(i, 2))

                ' The center comes straight from column 6 of the overhead grid; no database lookup
                ' is made for overheads.
                uidProfitCenter = flxOverheads.Item(i, 6)

                ' An overhead row whose center cell holds Guid.Empty is skipped.
                If uidProfitCenter <> Guid.Empty Then

                    ' Initialize variables
                    Centers = New clCenters

                    ' Create command
                    JourEntCmd = New SqlClient.SqlCommand
                    ' The journal is queried once per overhead row that has a center.
                    With JourEntCmd
                        .Connection = cn
                        .Transaction = Trans

                        ' Build sql to gather data
                        If Not PostingYear Then
                            ' Same journal and account filter as in the labour and machinery
                            ' passes.
                            .CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                                "FROM tblJournalEnt as a INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber " & _
                                "WHERE (a.lngJourID = @SQJournal) " & _
                                "AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"
                        Else
                            .CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " & _
                                "FROM tblJournalEntLY as a INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber " & _
                                "WHERE (a.lngJourID = @SQJournal) " & _
                                "AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
                        End If
                        ' Same journal ID as the two earlier passes, so all three passes allocate
                        ' lines of one journal.
                        .Parameters.AddWithValue("@SQJournal", lngJournalID)

                        ' Get records
                        Using JourEntDr As SqlDataReader = .ExecuteReader

                            ' Read JourEnt records
                            Do While JourEntDr.Read

                                ' Find operational records to process
                                If CStr(JourEntDr(1)) = CenterAccount Then

                                    ' Initialize variables
                                    CentersLinesObj = New clCenterLines

                                    ' Load record into global object
                                    With CentersLinesObj
                                        ' Key for adding the center line below and the intLineNum
                                        ' written on insert.
                                        .JournalLineNo = CLng(JourEntDr(0))
                                        .AcctNumber = JourEntDr(1)
                                        .AcctDescription = JourEntDr(2)
                                        ' Stored for the debit/credit choice at insert time.
                                        .AccountType = JourEntDr(3)

                                        ' Main account object
                                        Select Case CInt(JourEntDr(3))
                                            ' Places the signed journal amount in the field for
                                            ' its account type and zeroes the other three.
                                            Case PL_AccountType.Revenue
                                                .Revenue = JourEntDr(4)
                                                .Expense = CDec(0)
                                                .Asset = CDec(0)
                                                .Liability = CDec(0)

                                            Case PL_AccountType.OperatingExpense
                                                .Revenue = CDec(0)
                                                .Expense = CDec(JourEntDr(4))
                                                .Asset = CDec(0)
                                                .Liability = CDec(0)

                                            Case PL_AccountType.Asset
                                                .Revenue = CDec(0)
                                                .Expense = CDec(0)
                                                .Asset = CDec(JourEntDr(4))
                                                .Liability = CDec(0)

                                            Case PL_AccountType.Liability
                                                .Revenue = CDec(0)
                                                .Expense = CDec(0)
                                                .Asset = CDec(0)
                                                .Liability = CDec(JourEntDr(4))

                                            Case Else
                                                ' An unsupported account type on a matched overhead
                                                ' line aborts the method, after any labour and
                                                ' machinery inserts already made.
                                                Throw New ArgumentException("Account Type Invalid for Centers")
                                        End Select
                                    End With

                                    ' Add each line to the main collection
                                    Centers.Add(CentersLinesObj)

                                    ' Initialize variables
                                    CenterLineObj = New clCenterLine
                                    With CenterLineObj
                                        .CenterDesc = "Auto Assign"
                                        If CDec(JourEntDr(4)) > 0 Then
                                            ' The overhead amount is read from column 5, not from
                                            ' column 16 as for labour and machinery.
                                            .Amount = flxOverheads.Item(i, 5)
                                        Else
                                            .Amount = flxOverheads.Item(i, 5)
                                        End If

                                        ' The whole overhead amount goes to the single center from
                                        ' column 6.
                                        .Percent = 100

                                        ' Every journal line matching the overhead's account is
                                        ' allocated to the center taken from the grid.
                                        .CenterID = uidProfitCenter
                                    End With

                                    ' Add the new record to the collection
                                    Centers.LineByJournal(JourEntDr(0)).Add(CenterLineObj)
                                End If
                            Loop

                            ' Close reader
                            JourEntDr.Close()
                        End Using
                    End With

                    ' Create command to write data
                    CenterEntCmd = New SqlClient.SqlCommand
                    ' The insert command is reused for every center line of this overhead row.
                    With CenterEntCmd
                        ' Set basic properties
                        .Connection = cn
                        .Transaction = Trans

                        ' Set command text
                        If Not PostingYear Then
                            ' Writes to tblCenterEnt unless PostingYear selects the LY table.
                            .CommandText = "INSERT INTO tblCenterEnt (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                                        "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                        Else
                            .CommandText = "INSERT INTO tblCenterEntLY (uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                                        "VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                        End If

                        ' Process object
                        For Each CentersLinesObj In Centers
                            ' One insert per center line built for this overhead row.
                            For Each CenterLineObj In CentersLinesObj
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@SQuidCenterID", CenterLineObj.CenterID)
                                .Parameters.AddWithValue("@SQlngJourID", lngJournalID)
                                .Parameters.AddWithValue("@SQintLineNum", CentersLinesObj.JournalLineNo)
                                .Parameters.AddWithValue("@SQdecAmount", CenterLineObj.Amount)
                                ' Same sign-to-side mapping as the earlier passes. For example,
                                ' -60 on a liability line writes decDebits 60 and decAmount -60.
                                Select Case CentersLinesObj.AccountType
                                    Case PL_AccountType.Revenue, PL_AccountType.Liability
                                        decTempJourEnt = CenterLineObj.Amount
                                        If decTempJourEnt > 0 Then  ' Credits
                                            .Parameters.AddWithValue("@SQdecDebits", CDec(0))
                                            .Parameters.AddWithValue("@SQdecCredits", decTempJourEnt)
                                        ElseIf decTempJourEnt < 0 Then ' Debits
                                            decTempJourEnt = decTempJourEnt * -1
                                            .Parameters.AddWithValue("@SQdecDebits", decTempJourEnt)
                                            .Parameters.AddWithValue("@SQdecCredits", CDec(0))
                                        Else
                                            ' A zero amount in column 5 on a matched line aborts
                                            ' the whole method.
                                            Throw New ArgumentException("Amount can't be zero in allocations.")
                                        End If
                                    Case PL_AccountType.Asset, PL_AccountType.OperatingExpense
                                        decTempJourEnt = CenterLineObj.Amount
                                        If decTempJourEnt > 0 Then  ' Debits
                                            .Parameters.AddWithValue("@SQdecDebits", decTempJourEnt)
                                            .Parameters.AddWithValue("@SQdecCredits", CDec(0))
                                        ElseIf decTempJourEnt < 0 Then ' Credits
                                            decTempJourEnt = decTempJourEnt * -1
                                            .Parameters.AddWithValue("@SQdecDebits", CDec(0))
                                            .Parameters.AddWithValue("@SQdecCredits", decTempJourEnt)
                                        Else
                                            ' Zero is rejected for asset and expense lines as
                                            ' well, so every inserted row has exactly one nonzero
                                            ' side.
                                            Throw New ArgumentException("Amount can't be zero in allocations.")
                                        End If
                                    Case Else
                                        Throw New ArgumentException("Account Type cannot be equity in centers allocations.")
                                End Select
                                ' The comment is built and cut to 50 characters in the same way
                                ' for every inserted row.
                                Dim sbComment As String = String.Concat(PL_oCurrentUser.UserName, " - ")
                                sbComment = sbComment & Format(Date.Today, "SHORT DATE")
                                sbComment = Mid$(sbComment, 1, 50)
                                .Parameters.AddWithValue("@SQstrComment", sbComment)
                                ' This is the last insert point. After the overhead loop the
                                ' method returns with all inserts pending in the caller's
                                ' transaction.
                                .ExecuteNonQuery()
                            Next
                        Next
                    End With
                End If
            End If
        Next
    End Sub
End Class
End Namespace
