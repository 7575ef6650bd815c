Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.NorreLio.Palladium.Common.Database

    ''' <summary>
    ''' Brings a company database up to the program's schema. The schema is the company database
    ''' script "CreateDB" that ships embedded in the main program (resource
    ''' PalladiumCASSBAS.CreateDB.sql); it is found by that name among the loaded assemblies and
    ''' split into batches at lines holding only GO. Each RunScript* step re-creates the objects of
    ''' one kind from their batches; the table step creates missing tables and adds missing
    ''' columns. A connection that is closed is opened for a step and closed again after it.
    ''' </summary>
    Public Class clDBOpts

        Public Enum PalladiumApplication
            Enterprise
            VPNServer
            PalladiumGeneralLedger
        End Enum

        Private Const ScriptResource As String = "PalladiumCASSBAS.CreateDB.sql"
        Private Const DatabasePrefix As String = "paldb"

        Private ReadOnly m_cn As SqlConnection
        Private ReadOnly m_Application As PalladiumApplication
        Private m_Batches As List(Of String)

        Public Property IsSqlAzure As Boolean
        ''' <summary>Connection string of the database being upgraded from.</summary>
        Public Property DBConnectSTR As String

        Public Sub New(ByRef cn As SqlConnection, Application As PalladiumApplication)
            m_cn = cn
            m_Application = Application
        End Sub

        ''' <summary>True for a company database: its name starts with "paldb" (any case).</summary>
        Public Function IsPalladiumCompanyDatabase(DatabaseName As String) As Boolean
            Return DatabaseName IsNot Nothing AndAlso DatabaseName.StartsWith(DatabasePrefix, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The company name: the database name without its "paldb" prefix.</summary>
        Public Function ReturnCoNameWithoutPrefix(DatabaseName As String) As String
            Return Mid(DatabaseName, Len(DatabasePrefix) + 1)
        End Function

        ''' <summary>
        ''' The upgrade of a database of an earlier version (DBConnectSTR) to this one. No upgrade
        ''' script for earlier versions ships with the program, so this stops the upgrade.
        ''' </summary>
        Public Sub UpgradeDBforPremiumCross()
            Throw New NotSupportedException("No upgrade script for databases of earlier versions ships with this program.")
        End Sub

        ''' <summary>Creates the tables the database lacks and adds the columns its tables lack.</summary>
        Public Sub UpgradeDBPremiumCross1Tables()
            RunOpen(Sub()
                        For Each strBatch As String In Batches("TABLE")
                            Dim strTable As String = ObjectName(strBatch)
                            If Not ObjectExists(strTable, "U") Then
                                Execute(strBatch)
                            Else
                                Dim hsColumns As HashSet(Of String) = TableColumns(strTable)
                                For Each strColumn As String In ColumnDefinitions(strBatch)
                                    Dim strName As String = Regex.Match(strColumn, "^(\[[^\]]+\]|\S+)").Value
                                    If Not hsColumns.Contains(strName.Trim("["c, "]"c)) Then
                                        Execute("ALTER TABLE " & strTable & " ADD " & strColumn)
                                    End If
                                Next
                            End If
                        Next
                    End Sub)
        End Sub

        ''' <summary>Adds the foreign keys of the script that the database lacks.</summary>
        Public Sub UpgradeDBPremiumCross2Relationships()
            RunOpen(Sub()
                        For Each strBatch As String In ScriptBatches()
                            Dim m As Match = Regex.Match(strBatch, "^\s*ALTER\s+TABLE\s+\S+\s+(?:WITH\s+N?O?CHECK\s+)?ADD\s+CONSTRAINT\s+(\S+)\s+FOREIGN\s+KEY", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                            If m.Success AndAlso Not ObjectExists(m.Groups(1).Value, "F") Then Execute(strBatch)
                        Next
                    End Sub)
        End Sub

        Public Sub RunScriptViews()
            ReCreate("VIEW")
        End Sub

        Public Sub RunScriptFunctions()
            ReCreate("FUNCTION")
        End Sub

        Public Sub RunScriptSPs()
            ReCreate("PROCEDURE")
        End Sub

        Public Sub RunScriptTriggers()
            ReCreate("TRIGGER")
        End Sub

        ''' <summary>Creates the user-defined types the database lacks (a type in use can't be dropped).</summary>
        Public Sub RunScriptTypes()
            RunOpen(Sub()
                        For Each strBatch As String In Batches("TYPE")
                            Using cmd As New SqlCommand("SELECT TYPE_ID(@Name)", m_cn)
                                cmd.Parameters.AddWithValue("@Name", ObjectName(strBatch))
                                If IsDBNull(cmd.ExecuteScalar()) Then Execute(strBatch)
                            End Using
                        Next
                    End Sub)
        End Sub

        ''' <summary>Drops each object of the kind the script creates and creates it again from its batch.</summary>
        Private Sub ReCreate(Kind As String)
            RunOpen(Sub()
                        For Each strBatch As String In Batches(Kind)
                            Execute("DROP " & Kind & " IF EXISTS " & ObjectName(strBatch))
                            Execute(strBatch)
                        Next
                    End Sub)
        End Sub

        Private Sub RunOpen(Work As Action)
            Dim blnOpened As Boolean = False
            If m_cn.State <> ConnectionState.Open Then
                m_cn.Open()
                blnOpened = True
            End If
            Try
                Work()
            Finally
                If blnOpened Then m_cn.Close()
            End Try
        End Sub

        Private Sub Execute(strSQL As String)
            Using cmd As New SqlCommand(strSQL, m_cn)
                ' Schema scripts run long batches; no time limit.
                cmd.CommandTimeout = 0
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Private Function ObjectExists(strName As String, strType As String) As Boolean
            Using cmd As New SqlCommand("SELECT OBJECT_ID(@Name, @Type)", m_cn)
                cmd.Parameters.AddWithValue("@Name", strName)
                cmd.Parameters.AddWithValue("@Type", strType)
                Return Not IsDBNull(cmd.ExecuteScalar())
            End Using
        End Function

        ''' <summary>The names of the table's columns, as a query of no rows returns them.</summary>
        Private Function TableColumns(strTable As String) As HashSet(Of String)
            Dim hs As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As New SqlCommand("SELECT * FROM " & strTable & " WHERE 1 = 0", m_cn)
                Using rdr As SqlDataReader = cmd.ExecuteReader()
                    For i As Integer = 0 To rdr.FieldCount - 1
                        hs.Add(rdr.GetName(i))
                    Next
                End Using
            End Using
            Return hs
        End Function

        ''' <summary>The batches whose first statement creates an object of the kind (PROC counts as PROCEDURE).</summary>
        Private Function Batches(Kind As String) As List(Of String)
            Dim lst As New List(Of String)
            For Each strBatch As String In ScriptBatches()
                Dim m As Match = Regex.Match(strBatch, "^\s*CREATE\s+(?:OR\s+ALTER\s+)?(\w+)", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If m.Success Then
                    Dim strKind As String = m.Groups(1).Value.ToUpperInvariant()
                    If strKind = "PROC" Then strKind = "PROCEDURE"
                    If strKind = Kind Then lst.Add(strBatch)
                End If
            Next
            Return lst
        End Function

        ''' <summary>The name the first CREATE statement of the batch gives its object, as written.</summary>
        Private Shared Function ObjectName(strBatch As String) As String
            Return Regex.Match(strBatch, "^\s*CREATE\s+(?:OR\s+ALTER\s+)?\w+\s+((?:\[[^\]]+\]|[^\s(.\[]+)(?:\.(?:\[[^\]]+\]|[^\s(.\[]+))?)", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Groups(1).Value
        End Function

        ''' <summary>The column definitions of a CREATE TABLE batch (constraints left out).</summary>
        Private Shared Function ColumnDefinitions(strBatch As String) As List(Of String)
            Dim lst As New List(Of String)
            Dim strText As String = Regex.Replace(strBatch, "--[^\r\n]*", "")
            Dim intStart As Integer = Regex.Match(strText, "^\s*CREATE\s+TABLE\s+\S+?\s*\(", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Index
            intStart = strText.IndexOf("("c, intStart)
            Dim intDepth As Integer = 0
            Dim sb As New StringBuilder
            For i As Integer = intStart + 1 To strText.Length - 1
                Dim ch As Char = strText(i)
                If ch = "("c Then intDepth += 1
                If ch = ")"c Then
                    If intDepth = 0 Then Exit For
                    intDepth -= 1
                End If
                If ch = ","c AndAlso intDepth = 0 Then
                    lst.Add(sb.ToString().Trim())
                    sb.Clear()
                Else
                    sb.Append(ch)
                End If
            Next
            lst.Add(sb.ToString().Trim())
            lst.RemoveAll(Function(s) s.Length = 0 OrElse Regex.IsMatch(s, "^(CONSTRAINT|PRIMARY|FOREIGN|UNIQUE|CHECK|INDEX)\b", RegexOptions.IgnoreCase))
            Return lst
        End Function

        ''' <summary>The batches of the company database script, read once.</summary>
        Private Function ScriptBatches() As List(Of String)
            If m_Batches Is Nothing Then
                Dim lst As New List(Of String)
                For Each strBatch As String In Regex.Split(ReadScript(), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If strBatch.Trim().Length > 0 Then lst.Add(strBatch)
                Next
                m_Batches = lst
            End If
            Return m_Batches
        End Function

        Private Shared Function ReadScript() As String
            For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                If asm.IsDynamic Then Continue For
                If Array.IndexOf(asm.GetManifestResourceNames(), ScriptResource) < 0 Then Continue For
                Using sr As New StreamReader(asm.GetManifestResourceStream(ScriptResource), Encoding.UTF8)
                    Return sr.ReadToEnd()
                End Using
            Next
            Throw New FileNotFoundException("The database script CreateDB is not part of the program.", ScriptResource)
        End Function

    End Class

End Namespace
