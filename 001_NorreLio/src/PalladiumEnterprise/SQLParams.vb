' Reads, adds and deletes rows of tblFormsDocs. Each row pairs a named document type with a form
' and a printer, and is either global or tied to one machine, identified by
' System.Environment.MachineName. The clFormDocSets constructor fills the collection from a
' filtered query and keeps the rows in load order. The two default Item properties look rows up by
' position or by name and type. Delete, Add and RemoveDirtyLocalSets each run one statement in its
' own transaction on the shared connection cn, roll back and rethrow on failure, and close cn
' afterwards whatever its state was before; cFormDocs is the row holder they pass around.
Namespace NorreLio.PalladiumEnterprise
Public Class clFormDocSets
    Inherits CollectionBase

    ''' <summary>
    ''' ConnOpen True means the caller manages cn: the constructor then neither opens nor closes it
    ''' and expects it to be open already. With DisplayAll, rows are filtered by type and limited to
    ''' this machine's rows plus rows with no machine. Without it, rows are filtered by the global
    ''' flag alone, and local rows are also limited to this machine.
    ''' </summary>
    Sub New(ByRef GlobalDoc As Boolean, Optional ByVal Type As Integer = 0, Optional ByVal DisplayAll As Boolean = False, Optional ByVal ConnOpen As Boolean = False)

        Dim dcCommand As New SqlClient.SqlCommand()
        Dim dcstring As String = ""
        dcCommand.Connection = cn
        If DisplayAll Then
            ' Type 0 means every type.
            If Type = 0 Then
                dcstring = "SELECT * FROM tblFormsDocs WHERE (strMachine = @SQMachName OR (strMachine IS NULL OR strMachine = '')) ORDER BY intType, bitGlobal, strName"
            Else
                ' Types from 5 up are treated as a range: Type 7 selects intType 7, 8 and above,
                ' while Type 3 selects only intType 3.
                If Type >= 5 Then
                    dcstring = "SELECT * FROM tblFormsDocs WHERE intType >= @SQType AND (strMachine = @SQMachName OR (strMachine IS NULL OR strMachine = '')) ORDER BY intType, bitGlobal, strName"
                Else
                    dcstring = "SELECT * FROM tblFormsDocs WHERE intType = @SQType AND (strMachine = @SQMachName OR (strMachine IS NULL OR strMachine = '')) ORDER BY intType, bitGlobal, strName"
                End If
                dcCommand.Parameters.AddWithValue("@SQType", Type)
            End If
            dcCommand.Parameters.AddWithValue("@SQMachName", System.Environment.MachineName)
        Else
            ' Global rows are returned whatever machine they were saved on; local rows only for
            ' the machine this process runs on.
            If GlobalDoc Then
                dcstring = "SELECT * FROM tblFormsDocs WHERE bitGlobal = @SQbitGlobal ORDER BY intType, strName"
            Else
                dcstring = "SELECT * FROM tblFormsDocs WHERE bitGlobal = @SQbitGlobal AND strMachine = @SQMachName ORDER BY intType, strName"
                dcCommand.Parameters.AddWithValue("@SQMachName", System.Environment.MachineName)
            End If
        End If
        dcCommand.CommandText = dcstring
        dcCommand.Parameters.AddWithValue("@SQbitGlobal", GlobalDoc)

        Try
            If Not ConnOpen Then
                If cn.State <> ConnectionState.Open Then cn.Open()
            End If
            ' Columns are read by position, so this depends on the column order of tblFormsDocs:
            ' column 1 is skipped and column 0 is converted to an integer for GlobalDoc. A NULL in
            ' columns 2 to 6 makes its cast throw and abandons the load.
            Using dcReader As SqlClient.SqlDataReader = dcCommand.ExecuteReader
                Do While dcReader.Read
                    Dim tmpFormDoc As New cFormDocs
                    tmpFormDoc.GlobalDoc = CInt(dcReader(0))
                    tmpFormDoc.Name = CStr(dcReader(2))
                    tmpFormDoc.Type = CInt(dcReader(3))
                    tmpFormDoc.Form = CStr(dcReader(4))
                    tmpFormDoc.Printer = CStr(dcReader(5))
                    tmpFormDoc.DocDefault = CBool(dcReader(6))
                    InnerList.Add(tmpFormDoc)
                Loop
                dcReader.Close()
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            Try
                ' Only closes cn when this call was the one managing it; errors while closing are
                ' swallowed so they cannot replace an exception already propagating.
                If Not ConnOpen Then
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As cFormDocs
        Get
            Return CType(InnerList(Index), cFormDocs)
        End Get
    End Property

    ''' <summary>tblFormsDocs.intType of a document's forms: the receipt (10) and its copy (11).</summary>
    Public Enum Report
        RC = 10
        RCCopy = 11
    End Enum

    ''' <summary>
    ''' Linear search returning the first row whose Name matches case-insensitively and whose Type,
    ''' compared as text, equals Type, or Nothing when none does. With duplicates only the earliest
    ''' loaded row is found.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Name As String, ByVal Type As Integer) As cFormDocs
        Get
            For i As Integer = 0 To InnerList.Count - 1
                Dim SaleTypeSet As cFormDocs = CType(InnerList(i), cFormDocs)
                If StrComp(SaleTypeSet.Name, Name, CompareMethod.Text) = 0 And StrComp(SaleTypeSet.Type, Type, CompareMethod.Text) = 0 Then
                    Return SaleTypeSet
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Removes every global row when GlobalDoc is True, or only this machine's local rows when
    ''' False; the loaded collection itself is not changed.
    ''' </summary>
    Friend Sub Delete(ByRef GlobalDoc As Boolean)
        Dim cTran As SqlClient.SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            cTran = cn.BeginTransaction()

            Dim dcCommand As New SqlClient.SqlCommand()
            Dim dcstring As String = ""
            dcCommand.Connection = cn
            dcCommand.Transaction = cTran
            If GlobalDoc Then
                dcstring = "DELETE FROM tblFormsDocs WHERE bitGlobal = @SQbitGlobal"
            Else
                dcstring = "DELETE FROM tblFormsDocs WHERE bitGlobal = @SQbitGlobal AND strMachine = @SQMachName"
                dcCommand.Parameters.AddWithValue("@SQMachName", System.Environment.MachineName)
            End If
            dcCommand.CommandText = dcstring
            dcCommand.Parameters.AddWithValue("@SQbitGlobal", GlobalDoc)
            dcCommand.ExecuteNonQuery()
            cTran.Commit()
        Catch ex As Exception
            Try
                If Not cTran Is Nothing Then
                    cTran.Rollback()
                End If
            Catch

            End Try
            Throw ex
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one row without touching the loaded collection. GlobalDoc -1, the value CInt gives
    ''' for True, marks a global row and stores a NULL machine name so the row is not tied to any
    ''' machine; any other value ties the row to this machine.
    ''' </summary>
    Friend Sub Add(ByRef FormDoc As cFormDocs)
        Dim cTran As SqlClient.SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            cTran = cn.BeginTransaction()

            Dim aCommand As New SqlClient.SqlCommand("INSERT INTO tblFormsDocs (bitGlobal, strMachine, strName, intType, strForm, strPrinter, bitDocDefault) VALUES (@SQbitGlobal, @SQMachName, @SQstrName, @SQintType, @SQstrForm, @SQstrPrinter, @SQbitDocDefault)", cn, cTran)
            aCommand.Parameters.AddWithValue("@SQbitGlobal", FormDoc.GlobalDoc)
            If FormDoc.GlobalDoc = -1 Then
                aCommand.Parameters.AddWithValue("@SQMachName", System.DBNull.Value)
            Else
                aCommand.Parameters.AddWithValue("@SQMachName", System.Environment.MachineName)
            End If
            aCommand.Parameters.AddWithValue("@SQstrName", FormDoc.Name)
            aCommand.Parameters.AddWithValue("@SQintType", FormDoc.Type)
            aCommand.Parameters.AddWithValue("@SQstrForm", FormDoc.Form)
            aCommand.Parameters.AddWithValue("@SQstrPrinter", FormDoc.Printer)
            aCommand.Parameters.AddWithValue("@SQbitDocDefault", FormDoc.DocDefault)
            aCommand.ExecuteNonQuery()

            cTran.Commit()
        Catch ex As Exception
            Try
                If Not cTran Is Nothing Then
                    cTran.Rollback()
                End If
            Catch

            End Try
            Throw ex
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    Friend Sub RemoveDirtyLocalSets()
        Dim cTran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            cTran = cn.BeginTransaction()
            ' Deletes local rows (bitGlobal 0) on every machine whose strName has no global row of
            ' the same name. For example, with global names A and B, a local row named C is
            ' deleted and local rows named A and B stay.
            Dim amyCommand As New SqlClient.SqlCommand("DELETE FROM tblFormsDocs WHERE lngID IN (SELECT lngID FROM tblFormsDocs WHERE bitGlobal = 0 AND strName NOT IN (SELECT strName FROM tblFormsDocs WHERE bitGlobal = 1))", cn, cTran)
            amyCommand.ExecuteNonQuery()
            cTran.Commit()
        Catch ex As Exception
            Try
                If Not cTran Is Nothing Then
                    cTran.Rollback()
                End If
            Catch

            End Try
            Throw ex
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

End Class

''' <summary>
''' One tblFormsDocs row. GlobalDoc is -1 for a global row written by Add; when loaded, it holds
''' whatever integer column 0 converts to.
''' </summary>
Public Class cFormDocs

    Public GlobalDoc As Integer
    Public Name As String
    Public Type As Integer
    Public DocDefault As Boolean
    Public Form As String
    Public Printer As String

End Class
End Namespace
