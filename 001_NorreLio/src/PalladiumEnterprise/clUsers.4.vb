' Persists user records to SQL Server for the partial users collection class. One routine inserts
' a row of per-module date restrictions for a new user inside a connection and transaction
' supplied by the caller, so the row commits or rolls back with the rest of the caller's work. The
' other updates the contact details and stored password of a user already in the database. It uses
' the class's shared connection, opening it on demand and closing it afterwards.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Partial Friend Class clUsers
    Inherits CollectionBase
    ''' <summary>
    ''' Writes one tblUserDates row for myUser. The INSERT names no columns, so the parameter order
    ''' must match the table's column order exactly. That order is the user name, then, for each of
    ''' GL, AP, AR, Inv, WH, Man, POS and FA, the future-transaction flag, the future-session flag
    ''' and the earliest date. Nothing here opens, commits or closes; the caller must supply an open
    ''' connection with its transaction already begun.
    ''' </summary>
    Private Sub WriteNewUserDates(_Dates As cUserDates, myUser As String, ByRef myConnection As System.Data.SqlClient.SqlConnection, ByRef myTransaction As System.Data.SqlClient.SqlTransaction)
        Dim cmd1 As New System.Data.SqlClient.SqlCommand("INSERT INTO tblUserDates VALUES(@SQstrUserName, @SQchkGLAllowTransInFuture, @SQchkGLAllowSessionInFuture, @SQdteGLEarliestDate, @SQchkAPAllowTransInFuture, @SQchkAPAllowSessionInFuture, @SQdteAPEarliestDate, @SQchkARAllowTransInFuture, @SQchkARAllowSessionInFuture, @SQdteAREarliestDate, @SQchkInvAllowTransInFuture, @SQchkInvAllowSessionInFuture, @SQdteInvEarliestDate, @SQchkWHAllowTransInFuture, @SQchkWHAllowSessionInFuture, @SQdteWHEarliestDate, @SQchkManAllowTransInFuture, @SQchkManAllowSessionInFuture, @SQdteManEarliestDate, @SQchkPOSAllowTransInFuture, @SQchkPOSAllowSessionInFuture, @SQdtePOSEarliestDate, @SQchkFAAllowTransInFuture, @SQchkFAAllowSessionInFuture, @SQdteFAEarliestDate)", myConnection, myTransaction)
        cmd1.Parameters.AddWithValue("@SQstrUserName", myUser)
        cmd1.Parameters.AddWithValue("@SQchkGLAllowTransInFuture", _Dates.GLTransFuture)
        cmd1.Parameters.AddWithValue("@SQchkGLAllowSessionInFuture", _Dates.GLSessionFuture)
        ' Each earliest-date parameter is forced to SmallDateTime instead of the type AddWithValue
        ' infers. The server rejects values outside that type's range and rounds times to the
        ' minute.
        cmd1.Parameters.AddWithValue("@SQdteGLEarliestDate", _Dates.GLEarliestTran).SqlDbType = System.Data.SqlDbType.SmallDateTime
        cmd1.Parameters.AddWithValue("@SQchkAPAllowTransInFuture", _Dates.APTransFuture)
        cmd1.Parameters.AddWithValue("@SQchkAPAllowSessionInFuture", _Dates.APSessionFuture)
        cmd1.Parameters.AddWithValue("@SQdteAPEarliestDate", _Dates.APEarliestTran).SqlDbType = System.Data.SqlDbType.SmallDateTime
        cmd1.Parameters.AddWithValue("@SQchkARAllowTransInFuture", _Dates.ARTransFuture)
        cmd1.Parameters.AddWithValue("@SQchkARAllowSessionInFuture", _Dates.ARSessionFuture)
        cmd1.Parameters.AddWithValue("@SQdteAREarliestDate", _Dates.AREarliestTran).SqlDbType = System.Data.SqlDbType.SmallDateTime
        cmd1.Parameters.AddWithValue("@SQchkInvAllowTransInFuture", _Dates.InvTransFuture)
        cmd1.Parameters.AddWithValue("@SQchkInvAllowSessionInFuture", _Dates.InvSessionFuture)
        cmd1.Parameters.AddWithValue("@SQdteInvEarliestDate", _Dates.InvEarliestTran).SqlDbType = System.Data.SqlDbType.SmallDateTime
        cmd1.Parameters.AddWithValue("@SQchkWHAllowTransInFuture", _Dates.WHTransFuture)
        cmd1.Parameters.AddWithValue("@SQchkWHAllowSessionInFuture", _Dates.WHSessionFuture)
        cmd1.Parameters.AddWithValue("@SQdteWHEarliestDate", _Dates.WHEarliestTran).SqlDbType = System.Data.SqlDbType.SmallDateTime
        cmd1.Parameters.AddWithValue("@SQchkManAllowTransInFuture", _Dates.ManTransFuture)
        cmd1.Parameters.AddWithValue("@SQchkManAllowSessionInFuture", _Dates.ManSessionFuture)
        cmd1.Parameters.AddWithValue("@SQdteManEarliestDate", _Dates.ManEarliestTran).SqlDbType = System.Data.SqlDbType.SmallDateTime
        cmd1.Parameters.AddWithValue("@SQchkPOSAllowTransInFuture", _Dates.POSTransFuture)
        cmd1.Parameters.AddWithValue("@SQchkPOSAllowSessionInFuture", _Dates.POSSessionFuture)
        cmd1.Parameters.AddWithValue("@SQdtePOSEarliestDate", _Dates.POSEarliestTran).SqlDbType = System.Data.SqlDbType.SmallDateTime
        cmd1.Parameters.AddWithValue("@SQchkFAAllowTransInFuture", _Dates.FATransFuture)
        cmd1.Parameters.AddWithValue("@SQchkFAAllowSessionInFuture", _Dates.FASessionFuture)
        cmd1.Parameters.AddWithValue("@SQdteFAEarliestDate", _Dates.FAEarliestTran).SqlDbType = System.Data.SqlDbType.SmallDateTime
        ' Any SQL error propagates straight out, leaving the caller to roll back its transaction.
        cmd1.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Saves only the name, cell number, email and password. A user whose m_IsInDatabase is False
    ''' is skipped without any error.
    ''' </summary>
    Public Sub SaveShort(ByRef User As cUser)

        If Not User.m_IsInDatabase Then
            Return
        End If
        ' The row is located by UserName. If no row matches, nothing changes and no error is
        ' raised.
        Dim cm As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblUsers SET strName = @SQName,strCellNumber = @SQCell,strEmail = @SQEmail,strPassword = @SQPassword WHERE strUserName = @SQUser", cn)
        Try
            ' Reuses the class-level connection cn, opening it only when it is not already open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cm.Parameters.AddWithValue("@SQName", User.Name)
            cm.Parameters.AddWithValue("@SQCell", User.CellNumber)
            cm.Parameters.AddWithValue("@SQEmail", User.Email)
            ' strPassword receives the value returned by ReadHashedPassword.
            cm.Parameters.AddWithValue("@SQPassword", User.ReadHashedPassword)
            cm.Parameters.AddWithValue("@SQUser", User.UserName)
            cm.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            ' Closes cn even if it was already open before this call, so callers cannot rely on it
            ' staying open. Errors from Close are discarded so they do not replace an exception
            ' already propagating.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
