' Loads the account legend table once, at construction, into an in-memory list of clAccountLegend
' rows, each pairing an account-type code with an inclusive GL number range. The lookups scan that
' list in load order. They either find a row by type code and test a number against its range, or
' find the range that holds a number and map its type code to a PL_AccountType or a credit flag.
' Later changes to the table are not seen.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms

Friend Class clAcctLegend
    Inherits CollectionBase

    Public Sub New()
        ' Lets Finally close the connection only when this constructor opened it, leaving an
        ' already open connection as it was.
        Dim blnWasOpen As Boolean = False
        Try

            'check to see if the database was alread open
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                blnWasOpen = True
            End If

            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM tblAccountsLegend", cn)
            Using dr = cmd.ExecuteReader
                While dr.Read
                    Dim xxx As New clAccountLegend
                    ' Columns are read by position from SELECT *, so the table's first three
                    ' columns must be type code, range start and range end, in that order.
                    xxx.AccType = dr(0)
                    xxx.GLNumberFrom = dr(1)
                    xxx.GLNumberTo = dr(2)
                    Me.InnerList.Add(xxx)
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            Throw (ex)
        Finally
            Try
                If Not blnWasOpen Then
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Sub

    Default Public ReadOnly Property AccTypeLine(ByVal Index As Integer) As clAccountLegend
        Get
            Return CType(Me.InnerList(Index), clAccountLegend)
        End Get
    End Property

    Public ReadOnly Property AccType(ByVal AccountType As Integer) As clAccountLegend
        Get
            For i As Integer = 0 To Me.InnerList.Count - 1
                Dim xxx As clAccountLegend = CType(Me.InnerList.Item(i), clAccountLegend)
                ' Comparing two integers as text amounts to plain equality; the first matching row
                ' wins, and Nothing is returned if none matches.
                If StrComp(CStr(xxx.AccType), CStr(AccountType), CompareMethod.Text) = 0 Then
                    Return xxx
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public Function IsCorrectAccount(ByVal AccountNumber As Integer, ByVal AccountType As Integer) As Boolean
        Dim acctLegendLine As clAccountLegend
        For i As Integer = 0 To Me.InnerList.Count - 1
            acctLegendLine = CType(Me.InnerList.Item(i), clAccountLegend)
            ' Only the first row with this type code is tested, and its range alone decides the
            ' answer: rows (1, 1000–1999) and (1, 5000–5999) give False for 5100.
            If acctLegendLine.AccType = AccountType Then
                If AccountNumber >= acctLegendLine.GLNumberFrom And AccountNumber <= acctLegendLine.GLNumberTo Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next
        Return False
    End Function

    Public Function AccountType(ByVal AccountNumber As Integer) As PL_AccountType
        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim acctLegendLine As clAccountLegend = CType(Me.InnerList.Item(i), clAccountLegend)

            ' The first containing range wins. If no range holds the number, or its code is
            ' outside 1–5, the function ends without Return and yields the default PL_AccountType
            ' value.
            If AccountNumber >= acctLegendLine.GLNumberFrom And AccountNumber <= acctLegendLine.GLNumberTo Then
                Select Case acctLegendLine.AccType
                    Case 1 : Return PL_AccountType.Asset
                    Case 2 : Return PL_AccountType.Liability
                    Case 3 : Return PL_AccountType.Equity
                    Case 4 : Return PL_AccountType.Revenue
                    Case 5 : Return PL_AccountType.Expense
                End Select
            End If
        Next
    End Function

    Public Function IsCreditAccountType(ByVal AccountNumber As String) As Boolean

        ' Only the text before the first hyphen counts, so "1200-05" gives 1200; a non-numeric
        ' prefix makes CInt throw.
        Dim GLNumber As Integer = CInt(AccountNumber.Split(CType("-", Char))(0))

        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim acctLegendLine As clAccountLegend = CType(Me.InnerList.Item(i), clAccountLegend)

            If GLNumber >= acctLegendLine.GLNumberFrom And GLNumber <= acctLegendLine.GLNumberTo Then
                ' If no range holds the number, the loop ends and the function returns False.
                Select Case acctLegendLine.AccType
                    Case 1 : Return False
                    Case 2 : Return True
                    Case 3 : Return True
                    Case 4 : Return True
                    Case 5 : Return False
                    Case Else : Throw New ArgumentException("GL Account class type could not be found.")
                End Select
            End If
        Next

    End Function

End Class

''' <summary>
''' Both bounds are inclusive in the lookups above.
''' </summary>
Public Class clAccountLegend
    Public AccType As Integer
    Public GLNumberFrom As Integer
    Public GLNumberTo As Integer
End Class
