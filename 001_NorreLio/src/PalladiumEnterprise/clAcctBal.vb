' Computes a general-ledger account's balance as at a date, in base amounts (FindBalance) or
' foreign amounts (FindForeignBalance), and loads the account-range legend that classifies account
' numbers by type. Both balance functions read two stored opening balances from tblAccounts. They
' then either return one of them directly or add to it the summed journal amounts up to the date,
' taken from the last-year or current-year journal tables according to year boundaries held in
' mSysVariables. clAcctLegend reads every legend row once in its constructor and answers all later
' type and range questions from memory. All database work goes through the shared connection cn,
' which each routine closes only when it opened it itself.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Friend Class clAcctBal
    ''' <summary>
    ''' Returns the base-amount balance of Account at AsAtDate. Any exception, including an unknown
    ''' account, is shown through ErrorDialog and the function returns 0, so a zero result may also
    ''' mean a failure was reported.
    ''' </summary>
    Friend Function FindBalance(ByVal Account As String, ByVal AsAtDate As Date) As Decimal
        ' True when cn was already open on entry; the Finally block closes the connection only
        ' while this is False, so a connection a caller opened stays open for it.
        Dim OpenedHere As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                OpenedHere = True
            End If
            Dim OpenBalance As Decimal = 0
            Dim LYOpenBalance As Decimal = 0
            Dim AfterLYOpenMoves As Decimal = 0
            '*************************************
            Dim SqlComm As New SqlClient.SqlCommand("SELECT decOpenBalance, decLYOpenBalance FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
            SqlComm.Parameters.AddWithValue("@SQGLNumber", Account)
            Using SqlRead As SqlClient.SqlDataReader = SqlComm.ExecuteReader
                ' No row in tblAccounts means the account number does not exist; the exception is
                ' caught below, reported, and turned into a 0 result.
                If SqlRead.HasRows = False Then
                    Throw New AccountNotFoundException("Account: " & Account)
                End If
                SqlRead.Read()
                ' The first column (decOpenBalance) is read into LYOpenBalance and the second
                ' (decLYOpenBalance) into OpenBalance; the returns below use these variables.
                LYOpenBalance = SqlRead.Item(0)
                OpenBalance = SqlRead.Item(1)
                SqlRead.Close()
            End Using
            ' Dates before the last year's start need no journal query: the OpenBalance value is
            ' returned as read.
            If AsAtDate < mSysVariables.dteLYStarted Then
                Return OpenBalance
            End If
            ' Dates after the current year end are clamped to that end date, so the current-year
            ' sum then covers every entry dated up to it.
            If AsAtDate > mSysVariables.dteCurrentYearEnds Then
                AsAtDate = mSysVariables.dteCurrentYearEnds
            End If
            Dim SqlComm2 As New SqlClient.SqlCommand
            SqlComm2.Connection = cn
            ' On exactly the last-year end date the LYOpenBalance value is returned without
            ' summing. Otherwise the date picks which journal pair to sum: tblJournalEntLY with
            ' tblJournalLY for the last year, tblJournalEnt with tblJournal for the current year.
            ' Only this account's entries dated on or before AsAtDate count, and ISNULL turns an
            ' empty set into 0.
            If AsAtDate = mSysVariables.dteLYEnded Then
                Return LYOpenBalance
            ElseIf AsAtDate >= mSysVariables.dteLYStarted And AsAtDate <= mSysVariables.dteLYEnded Then
                SqlComm2.CommandText = "SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntLY.intGLNumber = @SQGLNumber)"
            ElseIf AsAtDate >= mSysVariables.dteCurrentYearBegan And AsAtDate <= mSysVariables.dteCurrentYearEnds Then
                SqlComm2.CommandText = "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND (tblJournalEnt.intGLNumber = @SQGLNumber)"
            End If
            SqlComm2.Parameters.AddWithValue("@SQAsAtDate", AsAtDate)
            SqlComm2.Parameters.AddWithValue("@SQGLNumber", Account)
            Using SqlRead As SqlClient.SqlDataReader = SqlComm2.ExecuteReader
                If SqlRead.HasRows = False Then
                    Throw New AccountNotFoundException("Account: " & Account)
                End If
                SqlRead.Read()
                ' Net movement of this account in the chosen year up to and including AsAtDate.
                AfterLYOpenMoves = SqlRead.Item(0)
                SqlRead.Close()
            End Using
            ' Example: a last-year date with OpenBalance 1000 and entries of 200 and -50 returns
            ' 1150; a current-year date adds the same kind of sum to LYOpenBalance instead.
            If AsAtDate >= mSysVariables.dteLYStarted And AsAtDate <= mSysVariables.dteLYEnded Then
                Return OpenBalance + AfterLYOpenMoves
            ElseIf AsAtDate >= mSysVariables.dteCurrentYearBegan And AsAtDate <= mSysVariables.dteCurrentYearEnds Then
                Return LYOpenBalance + AfterLYOpenMoves
            End If
            '**************************************
        Catch ex As Exception
            ErrorDialog.Show(ex, MainForm, False)
            Return 0
        Finally
            ' Errors raised while closing are swallowed so they cannot replace the returned value
            ' or an exception already reported.
            Try
                If OpenedHere = False Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Same flow, date rules and error handling as FindBalance, but reads decOpenBalanceF and
    ''' decLYOpenBalanceF and sums decAmountF, so the result is in foreign amounts.
    ''' </summary>
    Friend Function FindForeignBalance(ByVal Account As String, ByVal AsAtDate As Date) As Decimal
        Dim OpenedHere As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                OpenedHere = True
            End If
            Dim OpenBalance As Decimal = 0
            Dim LYOpenBalance As Decimal = 0
            Dim AfterLYOpenMoves As Decimal = 0
            '*************************************
            Dim SqlComm As New SqlClient.SqlCommand("SELECT decOpenBalanceF, decLYOpenBalanceF FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
            SqlComm.Parameters.AddWithValue("@SQGLNumber", Account)
            Using SqlRead As SqlClient.SqlDataReader = SqlComm.ExecuteReader
                If SqlRead.HasRows = False Then
                    Throw New AccountNotFoundException("Account: " & Account)
                End If
                SqlRead.Read()
                ' As in FindBalance, the first column lands in LYOpenBalance and the second in
                ' OpenBalance.
                LYOpenBalance = SqlRead.Item(0)
                OpenBalance = SqlRead.Item(1)
                SqlRead.Close()
            End Using
            If AsAtDate < mSysVariables.dteLYStarted Then
                Return OpenBalance
            End If
            If AsAtDate > mSysVariables.dteCurrentYearEnds Then
                AsAtDate = mSysVariables.dteCurrentYearEnds
            End If
            Dim SqlComm2 As New SqlClient.SqlCommand
            SqlComm2.Connection = cn
            If AsAtDate = mSysVariables.dteLYEnded Then
                Return LYOpenBalance
            ElseIf AsAtDate >= mSysVariables.dteLYStarted And AsAtDate <= mSysVariables.dteLYEnded Then
                SqlComm2.CommandText = "SELECT ISNULL(SUM(tblJournalEntLY.decAmountF),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntLY.intGLNumber = @SQGLNumber)"
            ElseIf AsAtDate >= mSysVariables.dteCurrentYearBegan And AsAtDate <= mSysVariables.dteCurrentYearEnds Then
                SqlComm2.CommandText = "SELECT ISNULL(SUM(tblJournalEnt.decAmountF),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND (tblJournalEnt.intGLNumber = @SQGLNumber)"
            End If
            SqlComm2.Parameters.AddWithValue("@SQAsAtDate", AsAtDate)
            SqlComm2.Parameters.AddWithValue("@SQGLNumber", Account)
            Using SqlRead As SqlClient.SqlDataReader = SqlComm2.ExecuteReader
                If SqlRead.HasRows = False Then
                    Throw New AccountNotFoundException("Account: " & Account)
                End If
                SqlRead.Read()
                AfterLYOpenMoves = SqlRead.Item(0)
                SqlRead.Close()
            End Using
            If AsAtDate >= mSysVariables.dteLYStarted And AsAtDate <= mSysVariables.dteLYEnded Then
                Return OpenBalance + AfterLYOpenMoves
            ElseIf AsAtDate >= mSysVariables.dteCurrentYearBegan And AsAtDate <= mSysVariables.dteCurrentYearEnds Then
                Return LYOpenBalance + AfterLYOpenMoves
            End If
            '**************************************
        Catch ex As Exception
            ErrorDialog.Show(ex, MainForm, False)
            Return 0
        Finally
            Try
                If OpenedHere = False Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Function
End Class

''' <summary>
''' Holds the account-number ranges per account type, loaded once from tblAccountsLegend joined to
''' tblAccountType; the lookups below scan this in-memory list and do not query the database.
''' </summary>
Class clAcctLegend
    Inherits CollectionBase

    ''' <summary>The account type an account number is checked against (tblAccountType.intAcctTypeID).</summary>
    Public Enum enumAccountLegendType
        lAL_TYPE_EXPENSES = 5
    End Enum

    ''' <summary>
    ''' When blnTrans is True the command is enlisted in Trans, which ADO.NET requires when a
    ''' transaction is pending on cn. Rows are kept in the order the reader returns them, and the
    ''' lookups below take the first matching row, so that order decides overlapping ranges.
    ''' </summary>
    Sub New(Optional ByVal blnTrans As Boolean = False, Optional ByVal Trans As SqlClient.SqlTransaction = Nothing)
        Dim OpenedHere As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                OpenedHere = True
            End If

            Dim SqlComm As New SqlClient.SqlCommand
            SqlComm.Connection = cn
            If blnTrans = True Then SqlComm.Transaction = Trans
            SqlComm.CommandText = "SELECT tblAccountsLegend.intAccType, tblAccountsLegend.intGLNumberFrom, tblAccountsLegend.intGLNumberTo, tblAccountType.strAcctType FROM tblAccountType INNER JOIN tblAccountsLegend ON tblAccountType.intAcctTypeID = tblAccountsLegend.intAccType"

            Using SqlRead As SqlClient.SqlDataReader = SqlComm.ExecuteReader
                While SqlRead.Read
                    Dim Lines As New clAccountLegend
                    Lines.AccType = SqlRead.Item(0)
                    Lines.GLNumberFrom = SqlRead.Item(1)
                    Lines.GLNumberTo = SqlRead.Item(2)
                    Lines.AccTypeDesc = SqlRead.Item(3)
                    InnerList.Add(Lines)
                End While
                SqlRead.Close()
            End Using
        Catch ex As Exception
            ' Errors go back to the caller here, whereas the balance functions show them and
            ' return 0.
            Throw ex
        Finally
            Try
                If OpenedHere = False Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Sub

    Default ReadOnly Property Item(ByVal Index As Integer) As clAccountLegend
        Get
            Return DirectCast(InnerList.Item(Index), clAccountLegend)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first row whose type matches, comparing both values as text through StrComp, or
    ''' Nothing when none does.
    ''' </summary>
    ReadOnly Property AccType(ByVal AccountType As Integer) As clAccountLegend
        Get
            For c = 0 To InnerList.Count - 1
                Dim ThisLine As clAccountLegend = DirectCast(InnerList.Item(c), clAccountLegend)
                If StrComp(ThisLine.AccType, AccountType, CompareMethod.Text) = 0 Then
                    Return ThisLine
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Only the part before the first hyphen is parsed, so "4100-02" is checked as 4100; a lone "-"
    ''' is treated as 0 and a non-numeric prefix makes CInt throw. The result rests on the first
    ''' legend row of AccountType alone: inside its inclusive range gives True, outside gives False,
    ''' and later rows of that type are not looked at. With no row of that type, or a null or empty
    ''' number, the Boolean default False comes back.
    ''' </summary>
    Public Function IsCorrectAccount(ByVal AccountNumber As String, ByVal AccountType As Integer) As Boolean
        If String.IsNullOrEmpty(AccountNumber) = False Then
            Dim CurrentAccNumber As Integer = 0
            If AccountNumber.Trim <> "-" Then
                If AccountNumber.Contains("-") Then
                    CurrentAccNumber = CInt(AccountNumber.Split("-")(0))
                Else
                    CurrentAccNumber = CInt(AccountNumber)
                End If
            End If
            For c = 0 To InnerList.Count - 1
                Dim ThisLine As clAccountLegend = DirectCast(InnerList.Item(c), clAccountLegend)
                If ThisLine.AccType = AccountType Then
                    If CurrentAccNumber >= ThisLine.GLNumberFrom And CurrentAccNumber <= ThisLine.GLNumberTo Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Next
            Return False
        End If
    End Function

    ''' <summary>
    ''' Maps the number's prefix to a PL_AccountType through the first range containing it: type IDs
    ''' 1 to 5 become Asset, Liability, NetAssetWithoutDR, Income and Expenditure. A containing row
    ''' whose ID is outside 1 to 5 is passed over and the search goes on; if nothing maps, the
    ''' enum's default value is returned.
    ''' </summary>
    Public Function AccountType(ByVal AccountNumber As String) As mEnums.PL_AccountType
        Dim CurrentAccNumber As Integer = 0
        If AccountNumber.Contains("-") Then
            CurrentAccNumber = CInt(AccountNumber.Split("-")(0))
        Else
            CurrentAccNumber = CInt(AccountNumber)
        End If
        For c = 0 To InnerList.Count - 1
            Dim ThisLine As clAccountLegend = DirectCast(InnerList.Item(c), clAccountLegend)
            If CurrentAccNumber >= ThisLine.GLNumberFrom And CurrentAccNumber <= ThisLine.GLNumberTo Then
                Select Case ThisLine.AccType
                    Case 1
                        Return mEnums.PL_AccountType.Asset
                    Case 2
                        Return mEnums.PL_AccountType.Liability
                    Case 3
                        Return mEnums.PL_AccountType.NetAssetWithoutDR
                    Case 4
                        Return mEnums.PL_AccountType.Income
                    Case 5
                        Return mEnums.PL_AccountType.Expenditure
                End Select
            End If
        Next
    End Function

    ''' <summary>
    ''' Types 2, 3 and 4 count as credit accounts, 1 and 5 as debit accounts. The first range
    ''' containing the number decides: an ID outside 1 to 5 there throws ArgumentException, and a
    ''' number in no range gives False.
    ''' </summary>
    Public Function IsCreditAccountType(ByVal AccountNumber As String) As Boolean
        Dim CurrentAccNumber As Integer = 0
        If AccountNumber.Contains("-") Then
            CurrentAccNumber = CInt(AccountNumber.Split("-")(0))
        Else
            CurrentAccNumber = CInt(AccountNumber)
        End If
        For c = 0 To InnerList.Count - 1
            Dim ThisLine As clAccountLegend = DirectCast(InnerList.Item(c), clAccountLegend)
            If CurrentAccNumber >= ThisLine.GLNumberFrom And CurrentAccNumber <= ThisLine.GLNumberTo Then
                Select Case ThisLine.AccType
                    Case 1
                        Return False
                    Case 2
                        Return True
                    Case 3
                        Return True
                    Case 4
                        Return True
                    Case 5
                        Return False
                    Case Else
                        Throw New ArgumentException("GL Account class type could not be found.")
                End Select
            End If
        Next
    End Function
End Class

''' <summary>
''' One legend row: account numbers from GLNumberFrom to GLNumberTo inclusive belong to account type
''' AccType, whose name is AccTypeDesc.
''' </summary>
Public Class clAccountLegend
    Public AccType As Integer
    Public GLNumberFrom As Integer
    Public GLNumberTo As Integer
    Public AccTypeDesc As String
End Class
End Namespace
