' Deletes users, records their last logon, updates their passwords and locks them out against
' tblUsers, keeping the user collection in step after a delete. Each method returns at once for a
' user whose m_IsInDatabase is False, opens the shared connection cn if needed and closes it in
' Finally. Delete alone works inside a transaction, because it refuses the change after checking
' the table as it would look once the row is gone.
Namespace NorreLio.PalladiumEnterprise
Partial Friend Class clUsers
    Inherits CollectionBase

    'Deny the deletion while the user is assigned to an open POS drawer.
    Friend Sub Delete(ByRef User As cUser)
        ' A user never saved has no row, so nothing is deleted and the in-memory list is left
        ' unchanged as well.
        If User.m_IsInDatabase = False Then Exit Sub

        ' It is declared outside the Try so that the Catch block can roll back only when a
        ' transaction was begun.
        Dim T As SqlClient.SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            T = cn.BeginTransaction()
            ' Drawers whose intStatus is 3 are not counted; any other status with this user
            ' assigned blocks the delete.
            Dim cmdPosCount As New SqlClient.SqlCommand("Select COUNT(strAssignedUser) FROM tblPOSDrs WHERE intStatus <> 3 And strAssignedUser = @SQDelUser", cn, T)
            cmdPosCount.Parameters.AddWithValue("@SQDelUser", User.UserName)
            Dim countPos As Integer = CInt(cmdPosCount.ExecuteScalar())
            If countPos > 0 Then
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Cannot remove user while user is assigned to a POS drawer. Please cashup the drawer and then try again.")
            End If

            ' The delete runs before the admin check so the counts see the table as it would be
            ' afterwards; a rollback undoes it when the check fails.
            Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblUsers WHERE strUserName = @SQName", cn, T)
            cmd.Parameters.AddWithValue("@SQName", User.UserName)
            cmd.ExecuteNonQuery()


            'check that at least one administrator user exists
            Dim adminCount As Integer
            Dim nonAdminCount As Integer
            adminCount = CInt(New SqlClient.SqlCommand("SELECT COUNT(blnIsAdmin) FROM tblUsers WHERE blnIsAdmin = 1", cn, T).ExecuteScalar)
            nonAdminCount = CInt(New SqlClient.SqlCommand("SELECT COUNT(blnIsAdmin) FROM tblUsers WHERE blnIsAdmin = 0", cn, T).ExecuteScalar)
            ' Deleting the only admin while three non-admins remain gives 0 and 3, so it is
            ' refused, while deleting the very last user gives 0 and 0 and is allowed.
            If adminCount = 0 And nonAdminCount > 0 Then
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Cannot remove all admin users from the company database when other users exist.")
            End If

            T.Commit()
            ' The user leaves InnerList only after the commit, so the collection still holds the
            ' user whenever the database delete was undone.
            Me.InnerList.Remove(User)
        Catch ex As Exception
            ' A failing rollback is ignored so that the original exception is the one rethrown.
            Try
                If T IsNot Nothing Then
                    T.Rollback()
                End If
            Catch
            End Try
            Throw ex
        Finally
            Try
                ' The connection is closed on every path, including early exits inside the Try.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Public Sub UpdateLastLogon(ByRef User As cUser)

        If User.m_IsInDatabase = False Then Exit Sub

        ' GetDate() uses the database server's clock, not the client's.
        Dim cmd As New SqlClient.SqlCommand("UPDATE tblUsers SET dteLastLogin = GetDate() WHERE strUserName = @SQUserName", cn)

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            cmd.Parameters.AddWithValue("@SQUserName", User.UserName)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw ex
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Public Sub UpdatePassword(ByRef User As cUser)

        If User.m_IsInDatabase = False Then Exit Sub

        ' Storing the new hash also clears blnMustChange, so a forced password change is satisfied
        ' by this update.
        Dim cmd As New SqlClient.SqlCommand("UPDATE tblUsers SET strPassword = @SQPassword, blnMustChange = 0 WHERE strUserName = @SQUser", cn)

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            cmd.Parameters.AddWithValue("@SQPassword", User.ReadHashedPassword)
            cmd.Parameters.AddWithValue("@SQUser", User.UserName)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw ex
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Public Sub LockoutUser(ByRef User As cUser)

        If User.m_IsInDatabase = False Then Exit Sub

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            'Prevent lockout last system administrator
            If User.IsAdmin Then
                ' With fewer than two admins that are not locked out, this user is the last usable
                ' admin, so the lockout is skipped without raising an error.
                If CInt(New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblUsers WHERE blnIsAdmin = 1 AND ISNULL(blnIsLockedOut, 0) = 0", cn).ExecuteScalar) < 2 Then
                    ' The count includes this user when not locked out, so with two usable admins
                    ' the lockout goes ahead and leaves one; Finally still closes the connection
                    ' on this exit.
                    Exit Sub
                End If
            End If

            'lockout user
            Dim cmd As New SqlClient.SqlCommand("UPDATE tblUsers SET blnIsLockedOut = 1 WHERE strUserName = @SQUser", cn)
            cmd.Parameters.AddWithValue("@SQUser", User.UserName)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            Throw ex
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
