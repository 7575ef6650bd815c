' Loads, adds and deletes label form document sets in tblLabelFormsDocs and exposes the loaded
' sets as a read-only collection of cFormLabelDocs. Global sets are stored with a NULL machine
' name and local ones with Environment.MachineName, and each query filters on those two columns.
' The database methods share mSystemVariables.cn; the constructor can leave opening and closing to
' its caller, while Add and the two delete methods close it when done. Add and the delete methods
' change only the table, so a new instance must be constructed to see their effect.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class clFormLabelDocSets
    Inherits CollectionBase

    ''' <summary>
    ''' DisplayAll returns this machine's local sets plus the NULL-machine global ones, locals first
    ''' since bitGlobal 0 sorts before 1; otherwise only global sets or only this machine's local
    ''' sets. When ConnOpen is True the connection is neither opened nor closed here.
    ''' </summary>
    Sub New(ByRef GlobalDoc As Boolean, Optional ByVal DisplayAll As Boolean = False, Optional ByVal ConnOpen As Boolean = False)

        Dim SQsql As New SqlCommand
        Dim SQwhere As String = ""

        SQsql.Connection = mSystemVariables.cn
        'set sqwhere
        If DisplayAll = True Then
            SQwhere = "SELECT * FROM tblLabelFormsDocs WHERE (strMachine = @SQMachName OR strMachine IS NULL)" _
                        & " ORDER BY bitGlobal, strName"
            SQsql.Parameters.AddWithValue("@SQMachName", Environment.MachineName)
        Else
            If GlobalDoc = True Then
                SQwhere = "SELECT * FROM tblLabelFormsDocs WHERE bitGlobal = @SQbitGlobal" _
                            & " ORDER BY strName"
            Else
                SQwhere = "SELECT * FROM tblLabelFormsDocs WHERE bitGlobal = @SQbitGlobal" _
                    & " AND strMachine = @SQMachName ORDER BY strName"
                SQsql.Parameters.AddWithValue("@SQMachName", Environment.MachineName)
            End If
        End If
        SQsql.CommandText = SQwhere

        SQsql.Parameters.AddWithValue("@SQbitGlobal", GlobalDoc)

        Try
            If Not ConnOpen AndAlso mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Using DR As SqlDataReader = SQsql.ExecuteReader
                ' Mapping relies on the column order of SELECT *: ordinals 0, 2, 3, 4 and 5 are
                ' read and ordinal 1 is skipped. A bit read into the Integer GlobalDoc becomes -1
                ' for true and 0 for false.
                Do While DR.Read
                    Dim tmpInfo As New cFormLabelDocs
                    tmpInfo.GlobalDoc = DR(0)
                    tmpInfo.Name = DR(2)
                    tmpInfo.Form = DR(3)
                    tmpInfo.Printer = DR(4)
                    tmpInfo.DocDefault = DR(5)
                    Me.InnerList.Add(tmpInfo)
                Loop
                DR.Close()
            End Using

        Catch ex As Exception
            Throw ex

        Finally
            Try
                If Not ConnOpen AndAlso mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If

            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Position in load order; indexes outside 0 to Count - 1 throw from the inner list.
    ''' </summary>
    Default Public ReadOnly Property FormDoc(ByVal Index As Integer) As cFormLabelDocs
        Get
            FormDoc = Me.InnerList(Index)
        End Get
    End Property

    ''' <summary>
    ''' Case-insensitive match returning the first hit, or Nothing when none matches; after a
    ''' DisplayAll load, a local set shadows a global one of the same name because locals come
    ''' first.
    ''' </summary>
    Default Public ReadOnly Property FormDoc(ByVal Name As String) As cFormLabelDocs
        Get
            Dim k As Integer
            For k = 0 To Me.InnerList.Count - 1
                Dim tmpDoc As cFormLabelDocs
                tmpDoc = CType(Me.InnerList(k), cFormLabelDocs)
                If StrComp(tmpDoc.Name, Name, CompareMethod.Text) = 0 Then
                    FormDoc = tmpDoc
                    Exit Property
                End If
            Next k
            FormDoc = Nothing
        End Get
    End Property

    ''' <summary>
    ''' Deletes every global set, or every local set of this machine, in one transaction rolled back
    ''' on failure; the connection is closed afterwards even if it was open on entry.
    ''' </summary>
    Friend Sub Delete(ByRef GlobalDoc As Boolean)
        Dim SQTrans As SqlTransaction = Nothing

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            'start transaction
            SQTrans = mSystemVariables.cn.BeginTransaction()

            Dim SQsql As New SqlCommand
            Dim SQwhere As String = ""

            SQsql.Connection = mSystemVariables.cn
            SQsql.Transaction = SQTrans
            'set sqwhere
            If GlobalDoc = True Then
                SQwhere = "DELETE FROM tblLabelFormsDocs WHERE bitGlobal = @SQbitGlobal"
            Else
                SQwhere = "DELETE FROM tblLabelFormsDocs WHERE bitGlobal = @SQbitGlobal" _
                    & " AND strMachine = @SQMachName"
                SQsql.Parameters.AddWithValue("@SQMachName", Environment.MachineName)
            End If
            SQsql.CommandText = SQwhere
            SQsql.Parameters.AddWithValue("@SQbitGlobal", GlobalDoc)
            SQsql.ExecuteNonQuery()

            SQTrans.Commit()

        Catch ex As Exception
            Try
                If SQTrans IsNot Nothing Then
                    SQTrans.Rollback()
                End If
            Catch

            End Try
            Throw ex

        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If

            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one row in its own transaction. GlobalDoc is compared with True, which converts to
    ''' -1, so only -1 stores a NULL machine; any other value, 1 included, stores this machine's
    ''' name.
    ''' </summary>
    Friend Sub Add(ByRef FormDoc As cFormLabelDocs)
        Dim SQTrans As SqlTransaction = Nothing
        Dim SQsql As SqlCommand

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            'start transaction
            SQTrans = mSystemVariables.cn.BeginTransaction()

            SQsql = New SqlCommand("INSERT INTO tblLabelFormsDocs (bitGlobal, strMachine, strName, strForm, " _
                 & "strPrinter, bitDocDefault) VALUES (@SQbitGlobal, @SQMachName, @SQstrName, " _
                 & "@SQstrForm, @SQstrPrinter, @SQbitDocDefault)", mSystemVariables.cn, SQTrans)
            SQsql.Parameters.AddWithValue("@SQbitGlobal", FormDoc.GlobalDoc)
            If FormDoc.GlobalDoc = True Then
                SQsql.Parameters.AddWithValue("@SQMachName", DBNull.Value)
            Else
                SQsql.Parameters.AddWithValue("@SQMachName", Environment.MachineName)
            End If

            SQsql.Parameters.AddWithValue("@SQstrName", FormDoc.Name)
            SQsql.Parameters.AddWithValue("@SQstrForm", FormDoc.Form)
            SQsql.Parameters.AddWithValue("@SQstrPrinter", FormDoc.Printer)
            SQsql.Parameters.AddWithValue("@SQbitDocDefault", FormDoc.DocDefault)

            SQsql.ExecuteNonQuery()

            SQTrans.Commit()

        Catch ex As Exception
            Try
                If SQTrans IsNot Nothing Then
                    SQTrans.Rollback()
                End If
            Catch

            End Try
            Throw ex

        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' when a document is renamed and changed from global to local, the original global form
    ''' will still be in the database.  We will delete if if using this routine.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub RemoveDirtyLocalSets()
        Dim SQTrans As SqlTransaction = Nothing
        Dim SQsql As SqlCommand
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            'start transaction
            SQTrans = mSystemVariables.cn.BeginTransaction()

            'All local sets where name does not match a global set
            SQsql = New SqlCommand("DELETE FROM tblLabelFormsDocs WHERE lngID IN " _
                 & "(SELECT lngID FROM tblLabelFormsDocs WHERE bitGlobal = 0 AND strName " _
                 & "NOT IN (SELECT strName FROM tblLabelFormsDocs WHERE bitGlobal = 1))", mSystemVariables.cn, SQTrans)
            ' Applies to every machine: with globals named A and locals named A and B, only B is
            ' deleted. If any global strName is NULL, NOT IN matches nothing and no row is
            ' deleted.
            SQsql.ExecuteNonQuery()

            SQTrans.Commit()
        Catch ex As Exception
            Try
                If SQTrans IsNot Nothing Then
                    SQTrans.Rollback()
                End If
            Catch

            End Try
            Throw ex

        Finally

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If

            Catch

            End Try
        End Try

    End Sub

End Class

''' <summary>
''' One row of tblLabelFormsDocs; GlobalDoc is an Integer that holds -1 or 0 when loaded from the
''' bit column.
''' </summary>
Public Class cFormLabelDocs
    Public GlobalDoc As Integer
    Public Name As String
    Public DocDefault As Boolean
    Public Form As String
    Public Printer As String

End Class
End Namespace
