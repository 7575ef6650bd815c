Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain

    ''' <summary>
    ''' The item numbering convention the segmented number builder works on: the active
    ''' tblInvNumConv row of that name ("" when there is none).
    ''' </summary>
    Friend Function FetchItemNumConvBuild(ByVal strInvNumConv As String) As String
        Using cnConv As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cnConv.Open()
            Dim cmd As New SqlCommand("SELECT strInvNumConv FROM tblInvNumConv WHERE strInvNumConv = @SQInvNumConv AND ISNULL(bitInactive, 0) = 0", cnConv)
            cmd.Parameters.AddWithValue("@SQInvNumConv", strInvNumConv)
            Return If(TryCast(cmd.ExecuteScalar(), String), "")
        End Using
    End Function

End Class
End Namespace
