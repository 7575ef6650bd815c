Imports System.Data.SqlClient

''' <summary>
''' Security of GL accounts: an account listed in tblAccountsSec may be used only by the users
''' listed with it; an account not listed there is open to everyone.
''' </summary>
Public Class clAcctSecurity

    ''' <summary>
    ''' Whether the user may use the account. With an empty account it tells whether no account is
    ''' secured at all (every user has full access to the ledger).
    ''' </summary>
    Public Function GLAccountAccess(ByVal AccountNumber As String, ByVal UserName As String) As Boolean
        Using cnSec As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cnSec.Open()
            Dim cmd As New SqlCommand("SELECT COUNT(*) FROM tblAccountsSec", cnSec)
            If Len(AccountNumber) > 0 Then
                cmd.CommandText = "SELECT CASE WHEN NOT EXISTS (SELECT 1 FROM tblAccountsSec WHERE intGLNumber = @SQintGLNumber) THEN 0 " &
                                  "WHEN EXISTS (SELECT 1 FROM tblAccountsSec WHERE intGLNumber = @SQintGLNumber AND strUserName = @SQstrUserName) THEN 0 ELSE 1 END"
                cmd.Parameters.AddWithValue("@SQintGLNumber", AccountNumber)
                cmd.Parameters.AddWithValue("@SQstrUserName", If(UserName, ""))
            End If
            Return CInt(cmd.ExecuteScalar()) = 0
        End Using
    End Function

End Class
