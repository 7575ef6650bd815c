' Writes profit-center allocation rows for the journal lines already stored under the form's
' lngJournalID, first clearing rows from any earlier save. Rows go to tblCenterEnt, or to
' tblCenterEntLY when the build date falls before the current year began. The center comes from
' tblEmployeeCenter for the number in txtEmpNumber and is kept in the form field uidProfitCenter.
' With blnEmpLineLevel False, each center-enabled journal line goes wholly to that center;
' otherwise each qualifying row of flxAdjustment adds a share sized from column 13 against
' nudTotal. The journal rows must exist before this runs, and every command runs on the shared
' connection cn inside the caller's transaction Trans.
#Region "Imports"

Imports System.Data.SqlClient
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DataAccess.Repository.Accounting
Imports Palladium.DataAccess.Repository.Accounting.AccountBalance
Imports Palladium.DataAccess.Repository.Inventory
Imports Palladium.BusinessServices
Imports Palladium.ViewModels.Common
Imports Palladium.DataAccess.Repository.Infrastructure
Imports Palladium.DataAccess.Repository.Procurement
Imports Palladium.DataAccess.Repository.Accounting.JournalBalance
Imports Palladium.DataAccess.Repository.Payroll
Imports Palladium.ViewModels.Inventory

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits Form

#Region "Controls"

#End Region

#Region "Local Vars"

#End Region

#Region "Methods"

    ''' <summary>
    ''' Reads journal lines and inserts one center row per allocation line. An ArgumentException
    ''' from an unsupported account type or a zero amount stops it partway; rows already executed
    ''' stay inside Trans, and the caller decides whether to commit or roll back.
    ''' </summary>
    Private Sub WriteCenterEntries(ByRef Trans As SqlTransaction, ByVal DocumentNumber As String)

        ' Header-level mode: the single employee on the form owns the whole journal, so each
        ' center-enabled line goes 100 percent to that employee's center.
        If blnEmpLineLevel = False Then
            ' With a blank employee number nothing is deleted or inserted, so any older center
            ' rows for this journal stay as they were.
            If String.IsNullOrWhiteSpace(txtEmpNumber.Text) = False Then
                'Get the Default ProfitCenter
                Dim cmd As SqlCommand
                ' The command carries Trans because a SqlConnection with a pending local
                ' transaction rejects commands that are not assigned to it.
                cmd = New SqlCommand("SELECT uidCenterID FROM tblEmployeeCenter WHERE strEmpNumber = @SQstrEmpNumber", cn, Trans)
                cmd.Parameters.AddWithValue("@SQstrEmpNumber", txtEmpNumber.Text)

                Using readerProfitCenter As SqlDataReader = cmd.ExecuteReader()
                    ' Only the first returned row is read; the query has no ORDER BY, so if an
                    ' employee has several center rows, which one wins is up to the server.
                    If readerProfitCenter.HasRows = True Then
                        readerProfitCenter.Read()
                        ' The result goes into the form field uidProfitCenter rather than a local
                        ' variable, so it stays set after this method returns.
                        uidProfitCenter = CType(readerProfitCenter.Item(0), Guid)
                    Else
                        ' Guid.Empty means no center was found and is tested just below.
                        uidProfitCenter = Guid.Empty
                    End If

                    readerProfitCenter.Close()
                End Using

                ' Without a center this branch also skips the delete, so center rows from a
                ' previous save of the same journal remain.
                If uidProfitCenter <> Guid.Empty Then

                    'Save Center Entries
                    Dim blnLastYear As Boolean
                    ' A build date earlier than dteCurrentYearBegan selects the LY tables for the
                    ' delete, the read and the insert alike. A date equal to it counts as current
                    ' year.
                    If dtpBuildDate.Value < mSysVariables.dteCurrentYearBegan Then
                        blnLastYear = True
                        ' Clearing the journal's rows first makes a re-save replace earlier
                        ' allocations instead of adding to them.
                        Dim tmpCmd As New SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, Trans)
                        tmpCmd.Parameters.AddWithValue("@SQJournal", lngJournalID)
                        tmpCmd.ExecuteNonQuery()
                    Else
                        blnLastYear = False
                        Dim tmpCmd As New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, Trans)
                        tmpCmd.Parameters.AddWithValue("@SQJournal", lngJournalID)
                        tmpCmd.ExecuteNonQuery()
                    End If

                    'Collection for Centers
                    Dim enProfitCenters As New clCenters

                    'Command to get all the data needed from the available lines
                    Dim cmdItem As New SqlCommand
                    cmdItem.Connection = cn
                    cmdItem.Transaction = Trans
                    If blnLastYear = False Then
                        ' Only lines on accounts with bitAllowCenters = 1 and a type other than 3
                        ' are read, so lines on any other account get no center rows. The LY
                        ' variant reads the LY journal and account tables instead.
                        cmdItem.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " &
                                 "FROM tblJournalEnt as a INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber " &
                                 "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"

                    Else
                        cmdItem.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " &
                                 "FROM tblJournalEntLY as a INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber " &
                                 "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
                    End If

                    cmdItem.Parameters.AddWithValue("@SQJournal", lngJournalID)
                    Using readerJourEnt As SqlDataReader = cmdItem.ExecuteReader
                        'Go thru the A/P, inventory, and expense entries and add them to the collecition of centers
                        While readerJourEnt.Read

                            ' One clCenterLines per journal line carries the account data. By
                            ' account type, it holds the amount in exactly one of Revenue,
                            ' Expense, Asset or Liability and zero in the rest.
                            Dim clCenters As New clCenterLines

                            clCenters.JournalLineNo = CLng(readerJourEnt.Item(0))
                            clCenters.AcctNumber = CStr(readerJourEnt.Item(1))
                            clCenters.AcctDescription = CStr(readerJourEnt.Item(2))
                            ' AccountType is kept on the entry so the insert loop can split debits
                            ' and credits later without reading the account again.
                            clCenters.AccountType = CInt(readerJourEnt.Item(3))

                            ' Type 3 never arrives here because the query filters it out.
                            Select Case CInt(readerJourEnt.Item(3))
                                Case 4 'Revenue
                                    clCenters.Revenue = CDec(readerJourEnt.Item(4))
                                    clCenters.Expense = 0
                                    clCenters.Asset = 0
                                    clCenters.Liability = 0
                                Case 5 'Expens
                                    clCenters.Revenue = 0
                                    clCenters.Expense = CDec(readerJourEnt.Item(4))
                                    clCenters.Asset = 0
                                    clCenters.Liability = 0
                                Case 1 'Asset
                                    clCenters.Revenue = 0
                                    clCenters.Expense = 0
                                    clCenters.Asset = CDec(readerJourEnt.Item(4))
                                    clCenters.Liability = 0
                                Case 2 'Liability
                                    clCenters.Revenue = 0
                                    clCenters.Expense = 0
                                    clCenters.Asset = 0
                                    clCenters.Liability = CDec(readerJourEnt.Item(4))
                                ' Any code other than 1, 2, 4 or 5 throws here and aborts the
                                ' method in the middle of the transaction, after the delete has
                                ' already run.
                                Case Else
                                    'Not supported
                                    Throw New ArgumentException("Account Type Invalid for Centers")
                            End Select

                            'add it to to the collection
                            enProfitCenters.Add(clCenters)

                            'Add the ProfitCenter 
                            Dim cenAL As New clCenterLine
                            cenAL.CenterDesc = "Auto Assign"

                            ' Each journal line gets a single allocation with its full signed
                            ' amount, e.g. a line of -150.00 yields one center line of -150.00 at
                            ' 100 percent.
                            cenAL.Amount = CDec(readerJourEnt.Item(4))

                            cenAL.Percent = 100
                            cenAL.CenterID = uidProfitCenter

                            'add it to to the collection
                            enProfitCenters.LineByJournal(CLng(readerJourEnt.Item(0))).Add(cenAL)

                        End While
                        ' The reader is closed before the insert command runs, because without
                        ' MARS a SqlConnection allows only one open reader at a time.
                        readerJourEnt.Close()
                    End Using

                    'Insert centers cmd
                    Dim cmdCenterAdd As New SqlCommand
                    cmdCenterAdd.Connection = cn
                    cmdCenterAdd.Transaction = Trans

                    ' The insert targets the same year's table that was cleared above, chosen by
                    ' the same blnLastYear flag.
                    If blnLastYear = False Then
                        cmdCenterAdd.CommandText = "INSERT INTO tblCenterEnt (uidCenterID,lngJourID,intLineNum,decAmount," &
                                                                        "decDebits,decCredits,strComment) VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum," &
                                                                                                                 "@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                    Else
                        cmdCenterAdd.CommandText = "INSERT INTO tblCenterEntLY (uidCenterID,lngJourID,intLineNum,decAmount," &
                                                                        "decDebits,decCredits,strComment) VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum," &
                                                                                                                 "@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                    End If

                    Dim strComment As String

                    'Save everything in the collection
                    For Each tmpCenterLine As clCenterLines In enProfitCenters
                        ' The outer loop walks journal lines and the inner loop walks their
                        ' allocations. Each allocation becomes one row keyed by center, journal ID
                        ' and journal line number.
                        For Each tmpCenterLine2 As clCenterLine In tmpCenterLine

                            Dim decAmount As Decimal

                            ' One command object is reused for every row, so its parameters are
                            ' cleared and added again each time.
                            cmdCenterAdd.Parameters.Clear()
                            cmdCenterAdd.Parameters.AddWithValue("@SQuidCenterID", tmpCenterLine2.CenterID)
                            cmdCenterAdd.Parameters.AddWithValue("@SQlngJourID", lngJournalID)
                            cmdCenterAdd.Parameters.AddWithValue("@SQintLineNum", tmpCenterLine.JournalLineNo)
                            ' decAmount keeps the signed value, while the debit and credit columns
                            ' set below always receive zero or a positive number.
                            cmdCenterAdd.Parameters.AddWithValue("@SQdecAmount", tmpCenterLine2.Amount)

                            ' This amount stays signed based on the debit credit analysis. 
                            If tmpCenterLine.AccountType = 4 Or tmpCenterLine.AccountType = 2 Then     'Revenue and liability is (-dr +cr)-'wierd but just go with it. 
                                ' For revenue and liability a positive amount is a credit: 150.00
                                ' gives debit 0 and credit 150.00, while -150.00 gives debit
                                ' 150.00 and credit 0.
                                decAmount = CDec(tmpCenterLine2.Amount)

                                If decAmount > 0 Then
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecDebits", 0D)
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecCredits", decAmount)
                                ElseIf decAmount < 0 Then
                                    decAmount = decAmount * -1
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecDebits", decAmount)
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecCredits", 0D)
                                Else
                                    ' A zero allocation throws, so a zero journal line on a
                                    ' center-enabled account aborts the save.
                                    Throw New ArgumentException("Amount can't be zero in allocations.")
                                End If

                            ElseIf tmpCenterLine.AccountType = 5 Or tmpCenterLine.AccountType = 1 Then          'Expense and Asset is (+dr -cr).
                                ' Expense and asset are the mirror image: 80.00 gives debit 80.00
                                ' and credit 0, while -80.00 gives debit 0 and credit 80.00.
                                decAmount = CDec(tmpCenterLine2.Amount)
                                If decAmount > 0 Then
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecDebits", decAmount)
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecCredits", 0D)
                                ElseIf decAmount < 0 Then
                                    decAmount = decAmount * -1
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecDebits", 0D)
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecCredits", decAmount)
                                Else
                                    Throw New ArgumentException("Amount can't be zero in allocations.")
                                End If
                            Else
                                'GL Cant be Equity
                                Throw New ArgumentException("Account Type cannot be equity in centers allocations.")

                            End If

                            ' The row comment is the current user's name, " - " and today's date
                            ' in short-date form.
                            strComment = mSystemVariables.PL_oCurrentUser.UserName & " - "
                            strComment = strComment & Format(Date.Today, "SHORT DATE")
                            ' Mid keeps at most the first 50 characters, so a long user name
                            ' shortens the date part first.
                            strComment = Mid(strComment, 1, 50)
                            cmdCenterAdd.Parameters.AddWithValue("@SQstrComment", strComment)
                            ' Each allocation is inserted on its own round trip inside Trans.
                            cmdCenterAdd.ExecuteNonQuery()
                        Next
                    Next
                End If
            End If
        Else
            ' Line-level mode. Unlike the header branch, the delete here runs before any employee
            ' or center lookup. A journal with no qualifying grid rows or no employee center
            ' therefore ends with no center rows at all.
            Dim blnLastYear As Boolean
            ' Dates before the start of the current fiscal year use the LY tables. The earlier
            ' allocation rows are cleared once, before any grid row adds its share.
            If dtpBuildDate.Value < mSysVariables.dteCurrentYearBegan Then
                blnLastYear = True
                Dim tmpCmd As New SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, Trans)
                tmpCmd.Parameters.AddWithValue("@SQJournal", lngJournalID)
                tmpCmd.ExecuteNonQuery()
            Else
                blnLastYear = False
                Dim tmpCmd As New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, Trans)
                tmpCmd.Parameters.AddWithValue("@SQJournal", lngJournalID)
                tmpCmd.ExecuteNonQuery()
            End If

            ' Row 0 is skipped; rows 1 through Rows.Count - 1 are examined.
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1

                ' A row counts only if column 1 holds text and column 23 is filled and not "--
                ' None --". Other rows add nothing.
                If Len(CStr(flxAdjustment(i, 1))) > 0 Then
                    If Not flxAdjustment(i, 23) = "-- None --" And Len(CStr(flxAdjustment(i, 23))) > 0 Then

                        'Get the Default ProfitCenter
                        Dim cmd As SqlCommand
                        ' The lookup still uses txtEmpNumber, not a grid column, so every
                        ' qualifying row resolves the same center. It runs again for each row and
                        ' refreshes uidProfitCenter each time.
                        cmd = New SqlCommand("SELECT uidCenterID FROM tblEmployeeCenter WHERE strEmpNumber = @SQstrEmpNumber", cn, Trans)
                        cmd.Parameters.AddWithValue("@SQstrEmpNumber", txtEmpNumber.Text)


                        Using readerProfitCenter As SqlDataReader = cmd.ExecuteReader()
                            If readerProfitCenter.HasRows = True Then
                                readerProfitCenter.Read()
                                uidProfitCenter = CType(readerProfitCenter.Item(0), Guid)
                            Else
                                uidProfitCenter = Guid.Empty
                            End If

                            readerProfitCenter.Close()
                        End Using

                        ' A row with no center is skipped, but the rows deleted above are not
                        ' restored.
                        If uidProfitCenter <> Guid.Empty Then
                            'Collection for Centers
                            Dim enProfitCenters As New clCenters

                            'Command to get all the data needed from the available lines
                            Dim cmdItem As New SqlCommand
                            cmdItem.Connection = cn
                            cmdItem.Transaction = Trans

                            If blnLastYear = False Then
                                ' All lines of the journal are read again for each qualifying grid
                                ' row, so every center-enabled journal line receives one center
                                ' row per qualifying grid row.
                                cmdItem.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " &
                                         "FROM tblJournalEnt as a INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber " &
                                         "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 1 AND intAccType <> 3))"

                            Else
                                cmdItem.CommandText = "SELECT a.intLineNum,a.intGLNumber,b.strDesc,b.intAccType,a.decAmount " &
                                         "FROM tblJournalEntLY as a INNER JOIN tblAccountsLY as b ON a.intGLNumber = b.intGLNumber " &
                                         "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE bitAllowCenters = 1 AND intAccType <> 3))"
                            End If

                            cmdItem.Parameters.AddWithValue("@SQJournal", lngJournalID)
                            Using readerJourEnt As SqlDataReader = cmdItem.ExecuteReader
                                'Go thru the A/P, inventory, and expense entries and add them to the collecition of centers
                                While readerJourEnt.Read

                                    ' The collection is created fresh for each grid row, so the
                                    ' previous row's allocations, already inserted, are not
                                    ' carried over or inserted twice.
                                    Dim clCentersTemp As New clCenterLines

                                    clCentersTemp.JournalLineNo = CLng(readerJourEnt.Item(0))
                                    clCentersTemp.AcctNumber = CStr(readerJourEnt.Item(1))
                                    clCentersTemp.AcctDescription = CStr(readerJourEnt.Item(2))
                                    ' As in the header branch, the account type is kept for the
                                    ' debit and credit split in the insert loop.
                                    clCentersTemp.AccountType = CInt(readerJourEnt.Item(3))

                                    Select Case CInt(readerJourEnt.Item(3))
                                        Case 4 'Revenue
                                            clCentersTemp.Revenue = CDec(readerJourEnt.Item(4))
                                            clCentersTemp.Expense = 0
                                            clCentersTemp.Asset = 0
                                            clCentersTemp.Liability = 0
                                        Case 5 'Expens
                                            clCentersTemp.Revenue = 0
                                            clCentersTemp.Expense = CDec(readerJourEnt.Item(4))
                                            clCentersTemp.Asset = 0
                                            clCentersTemp.Liability = 0
                                        Case 1 'Asset
                                            clCentersTemp.Revenue = 0
                                            clCentersTemp.Expense = 0
                                            clCentersTemp.Asset = CDec(readerJourEnt.Item(4))
                                            clCentersTemp.Liability = 0
                                        Case 2 'Liability
                                            clCentersTemp.Revenue = 0
                                            clCentersTemp.Expense = 0
                                            clCentersTemp.Asset = 0
                                            clCentersTemp.Liability = CDec(readerJourEnt.Item(4))
                                        Case Else
                                            'Not supported
                                            Throw New ArgumentException("Account Type Invalid for Centers")
                                    End Select

                                    'add it to to the collection
                                    enProfitCenters.Add(clCentersTemp)

                                    'Add the ProfitCenter 
                                    Dim cenAL As New clCenterLine
                                    cenAL.CenterDesc = "Auto Assign"

                                    ' The allocation is the grid amount in column 13, given the
                                    ' journal line's sign: a positive journal amount keeps it, and
                                    ' a zero or negative one negates it.
                                    If CDec(readerJourEnt.Item(4)) > 0 Then
                                        cenAL.Amount = CDec(flxAdjustment(i, 13))
                                    Else
                                        ' E.g. column 13 = 25 on a journal line of -40.00 gives an
                                        ' allocation of -25.
                                        cenAL.Amount = CDec(flxAdjustment(i, 13)) * -1
                                    End If

                                    ' Percent is the row's share of nudTotal: 25 against a total
                                    ' of 100 gives 25. A nudTotal of 0 makes this Decimal division
                                    ' throw DivideByZeroException.
                                    cenAL.Percent = CDec((CDec(flxAdjustment(i, 13)) * 100) / nudTotal.Value)
                                    ' The same center is used for every journal line of this grid
                                    ' row.
                                    cenAL.CenterID = uidProfitCenter

                                    'add it to to the collection
                                    enProfitCenters.LineByJournal(CLng(readerJourEnt.Item(0))).Add(cenAL)

                                End While
                                ' Closed before the insert below, for the same one-open-reader
                                ' reason as in the header branch.
                                readerJourEnt.Close()
                            End Using

                            'Insert centers cmd
                            Dim cmdCenterAdd As New SqlCommand
                            cmdCenterAdd.Connection = cn
                            cmdCenterAdd.Transaction = Trans

                            If blnLastYear = False Then
                                ' The target table follows the blnLastYear flag set before the
                                ' grid loop, matching the table cleared there.
                                cmdCenterAdd.CommandText = "INSERT INTO tblCenterEnt (uidCenterID,lngJourID,intLineNum,decAmount," &
                                                                                "decDebits,decCredits,strComment) VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum," &
                                                                                                                         "@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                            Else
                                cmdCenterAdd.CommandText = "INSERT INTO tblCenterEntLY (uidCenterID,lngJourID,intLineNum,decAmount," &
                                                                                "decDebits,decCredits,strComment) VALUES (@SQuidCenterID,@SQlngJourID,@SQintLineNum," &
                                                                                                                         "@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
                            End If

                            Dim strComment As String

                            'Save everything in the collection
                            For Each tmpCenterLine As clCenterLines In enProfitCenters
                                ' Insertion mirrors the header branch: the same debit and credit
                                ' split by account type and sign, and the same zero check.
                                For Each tmpCenterLine2 As clCenterLine In tmpCenterLine

                                    Dim decAmount As Decimal

                                    ' Parameters are cleared because cmdCenterAdd is reused for
                                    ' every allocation of this grid row.
                                    cmdCenterAdd.Parameters.Clear()
                                    cmdCenterAdd.Parameters.AddWithValue("@SQuidCenterID", tmpCenterLine2.CenterID)
                                    cmdCenterAdd.Parameters.AddWithValue("@SQlngJourID", lngJournalID)
                                    cmdCenterAdd.Parameters.AddWithValue("@SQintLineNum", tmpCenterLine.JournalLineNo)
                                    cmdCenterAdd.Parameters.AddWithValue("@SQdecAmount", tmpCenterLine2.Amount)

                                    ' This amount stays signed based on the debit credit analysis. 
                                    If tmpCenterLine.AccountType = 4 Or tmpCenterLine.AccountType = 2 Then     'Revenue and liability is (-dr +cr)-'wierd but just go with it. 
                                        ' For the -25 example on a liability line this writes
                                        ' debit 25 and credit 0, while @SQdecAmount stays -25.
                                        decAmount = CDec(tmpCenterLine2.Amount)

                                        If decAmount > 0 Then
                                            cmdCenterAdd.Parameters.AddWithValue("@SQdecDebits", 0D)
                                            cmdCenterAdd.Parameters.AddWithValue("@SQdecCredits", decAmount)
                                        ElseIf decAmount < 0 Then
                                            decAmount = decAmount * -1
                                            cmdCenterAdd.Parameters.AddWithValue("@SQdecDebits", decAmount)
                                            cmdCenterAdd.Parameters.AddWithValue("@SQdecCredits", 0D)
                                        Else
                                            ' A zero in column 13 yields a zero allocation and
                                            ' throws here or in the expense and asset branch,
                                            ' whatever the journal amount.
                                            Throw New ArgumentException("Amount can't be zero in allocations.")
                                        End If

                                    ElseIf tmpCenterLine.AccountType = 5 Or tmpCenterLine.AccountType = 1 Then          'Expense and Asset is (+dr -cr).
                                        ' On an expense line the same -25 becomes debit 0 and
                                        ' credit 25.
                                        decAmount = CDec(tmpCenterLine2.Amount)
                                        If decAmount > 0 Then
                                            cmdCenterAdd.Parameters.AddWithValue("@SQdecDebits", decAmount)
                                            cmdCenterAdd.Parameters.AddWithValue("@SQdecCredits", 0D)
                                        ElseIf decAmount < 0 Then
                                            decAmount = decAmount * -1
                                            cmdCenterAdd.Parameters.AddWithValue("@SQdecDebits", 0D)
                                            cmdCenterAdd.Parameters.AddWithValue("@SQdecCredits", decAmount)
                                        Else
                                            Throw New ArgumentException("Amount can't be zero in allocations.")
                                        End If
                                    Else
                                        'GL Cant be Equity
                                        Throw New ArgumentException("Account Type cannot be equity in centers allocations.")

                                    End If

                                    ' Same 50-character comment of user name and date as in the
                                    ' header branch.
                                    strComment = mSystemVariables.PL_oCurrentUser.UserName & " - "
                                    strComment = strComment & Format(Date.Today, "SHORT DATE")
                                    strComment = Mid(strComment, 1, 50)
                                    cmdCenterAdd.Parameters.AddWithValue("@SQstrComment", strComment)
                                    ' Runs once per journal line for every qualifying grid row,
                                    ' all inside the same transaction.
                                    cmdCenterAdd.ExecuteNonQuery()

                                Next
                            Next
                        End If
                    End If
                End If
            Next
        End If
    End Sub

#End Region


End Class
End Namespace
