' Starts the SQL Server stand-in (stubs/SqlServer) on a free loopback port with a fresh data folder
' and makes company databases on it with the program's CreateDB script (and the sample company as
' the program installs it), for the tests that go through the settings and tax code's own SQL.
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Xunit

' Windows Forms on Mono is not safe to drive from several threads at once: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Namespace Settings

    Public NotInheritable Class SqlServerFixture
        Implements IDisposable

        Private Const Password As String = "Palladium#1"
        Private Shared intDatabases As Integer
        Private ReadOnly prcServer As Process
        Friend ReadOnly strDataFolder As String
        Public ReadOnly Property Port As Integer

        Public Sub New()
            Port = FreePort()
            strDataFolder = Path.Combine(Path.GetTempPath(), "sqlserver-standin-vb-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(strDataFolder)
            Dim psi As New ProcessStartInfo("dotnet", """" & FindFile(Path.Combine("stubs", "SqlServer", "bin"), "SqlServer.dll") & """ --port " & Port &
                                            " --data """ & strDataFolder & """ --sa-password """ & Password & """") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
            prcServer = Process.Start(psi)
            prcServer.BeginOutputReadLine()
            prcServer.BeginErrorReadLine()
            Dim dteUntil As Date = Date.UtcNow.AddSeconds(60)
            Do
                Try
                    Using client As New TcpClient()
                        client.Connect(IPAddress.Loopback, Port)
                        Exit Do
                    End Using
                Catch ex As SocketException
                    If prcServer.HasExited OrElse Date.UtcNow > dteUntil Then Throw New InvalidOperationException("The SQL Server stand-in did not start.")
                    Thread.Sleep(100)
                End Try
            Loop
        End Sub

        Private Function ConnectionString(ByVal strDatabase As String) As String
            Return "Data Source=127.0.0.1," & Port & ";Initial Catalog=" & strDatabase & ";User ID=sa;Password=" & Password
        End Function

        ''' <summary>A new company database made by CreateDB.sql plus the given SQL; returns its connection string.</summary>
        Public Function CreateCompany(ParamArray strExtraSql() As String) As String
            Dim strName As String = "paldbVBTest" & Interlocked.Increment(intDatabases)
            Using cn As New SqlConnection(ConnectionString("master"))
                cn.Open()
                Using cmd As New SqlCommand("CREATE DATABASE [" & strName & "]", cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Dim strScript As String = File.ReadAllText(FindFile(Path.Combine("001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS"), "CreateDB.sql"))
            Using cn As New SqlConnection(ConnectionString(strName))
                cn.Open()
                For Each strBatch As String In Regex.Split(strScript, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Concat(strExtraSql)
                    If strBatch.Trim().Length = 0 Then Continue For
                    Using cmd As New SqlCommand(strBatch, cn)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
            Return ConnectionString(strName)
        End Function

        ''' <summary>
        ''' A company as the program makes the sample company (frmMain's start): the database, then its
        ''' own scripts run by CASSBAS, CreateDB and InstallCompany; returns its connection string.
        ''' </summary>
        Public Function CreateSampleCompany() As String
            Dim strName As String = "paldbVBSample" & Interlocked.Increment(intDatabases)
            Using cn As New SqlConnection(ConnectionString("master"))
                cn.Open()
                Using cmd As New SqlCommand("CREATE DATABASE [" & strName & "]", cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Using cn As New SqlConnection(ConnectionString(strName))
                cn.Open()
                For Each strScript As String In {"CreateDB", "InstallCompany"}
                    Call New Global.NorreLio.PalladiumEnterprise.PalladiumCASSBAS.CASSBAS(cn, strScript).RunScript()
                Next
            End Using
            Return ConnectionString(strName)
        End Function

        Private Shared Function FindFile(ByVal strFolder As String, ByVal strFile As String) As String
            Dim dir As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do While dir IsNot Nothing
                Dim sub1 As New DirectoryInfo(Path.Combine(dir.FullName, strFolder))
                If sub1.Exists Then
                    Dim found = sub1.GetFiles(strFile, SearchOption.AllDirectories).OrderByDescending(Function(f) f.LastWriteTimeUtc).FirstOrDefault()
                    If found IsNot Nothing Then Return found.FullName
                End If
                dir = dir.Parent
            Loop
            Throw New FileNotFoundException(strFile)
        End Function

        Private Shared Function FreePort() As Integer
            Dim listener As New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            Dim intPort As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
            listener.Stop()
            Return intPort
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            SqlConnection.ClearAllPools()
            Try
                If Not prcServer.HasExited Then prcServer.Kill()
                prcServer.WaitForExit(10000)
            Catch ex As InvalidOperationException
            End Try
            Try
                Directory.Delete(strDataFolder, True)
            Catch ex As IOException
            End Try
        End Sub

    End Class

    ''' <summary>Test classes marked Collection("VBSqlServer") share one running stand-in.</summary>
    <CollectionDefinition("VBSqlServer")>
    Public NotInheritable Class SqlServerCollection
        Implements ICollectionFixture(Of SqlServerFixture)
    End Class

End Namespace
