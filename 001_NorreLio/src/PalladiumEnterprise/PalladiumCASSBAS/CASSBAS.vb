Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace NorreLio.PalladiumEnterprise.PalladiumCASSBAS

    ''' <summary>
    ''' Runs one of the company database scripts that ship embedded beside this class
    ''' ("CreateDB", "InstallCompany") on the connection it is given. The script is sent batch by
    ''' batch, a batch ending at each line that holds only GO. The caller opens and closes the
    ''' connection; the first failing batch stops the script with its SqlException.
    ''' </summary>
    Public Class CASSBAS

        Private ReadOnly m_cn As SqlConnection
        Private ReadOnly m_ScriptName As String

        Public Sub New(cn As SqlConnection, ScriptName As String)
            m_cn = cn
            m_ScriptName = ScriptName
        End Sub

        Public Sub RunScript()
            For Each strBatch As String In SplitBatches(ReadScript(m_ScriptName))
                Using cmd As New SqlCommand(strBatch, m_cn)
                    ' Creating a company runs long batches; no time limit.
                    cmd.CommandTimeout = 0
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub

        Private Shared Function ReadScript(ScriptName As String) As String
            Dim strResource As String = "PalladiumCASSBAS." & ScriptName & ".sql"
            Using st As Stream = GetType(CASSBAS).Assembly.GetManifestResourceStream(strResource)
                If st Is Nothing Then
                    Throw New FileNotFoundException("The database script " & ScriptName & " is not part of the program.", strResource)
                End If
                Using sr As New StreamReader(st, Encoding.UTF8)
                    Return sr.ReadToEnd()
                End Using
            End Using
        End Function

        Private Shared Function SplitBatches(strScript As String) As List(Of String)
            Dim lstBatches As New List(Of String)
            For Each strBatch As String In Regex.Split(strScript, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If strBatch.Trim.Length > 0 Then
                    lstBatches.Add(strBatch)
                End If
            Next
            Return lstBatches
        End Function

    End Class

End Namespace
