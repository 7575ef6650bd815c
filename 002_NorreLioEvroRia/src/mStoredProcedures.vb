Imports System.Data.SqlClient

''' <summary>
''' The data importer's writes into the company database: each source table goes into its staging
''' table tblUtilityPerv&lt;source table&gt;, which the conversion wizard reads.
''' </summary>
Module mStoredProcedures

    ''' <summary>
    ''' Replaces the staging table's rows with the rows read from the source (several reads for the
    ''' tables read in date spans or batches), in one transaction: a failure leaves the earlier rows.
    ''' The customer and supplier masters also record in bitEvo which package they came from.
    ''' Returns the number of rows written.
    ''' </summary>
    Friend Function WriteStagingTable(ByVal cnCompany As SqlConnection, ByVal strTable As String, ByVal lstData As List(Of DataTable), ByVal objEvo As Object) As Integer
        Dim intRows As Integer = 0
        Try
            If cnCompany.State <> ConnectionState.Open Then cnCompany.Open()
            Using sqlTran As SqlTransaction = cnCompany.BeginTransaction()
                Using cmdDelete As New SqlCommand("DELETE FROM [" & strTable & "]", cnCompany, sqlTran)
                    cmdDelete.ExecuteNonQuery()
                End Using
                For Each tblData As DataTable In lstData
                    Dim lstColumns As New List(Of String)
                    Dim lstParameters As New List(Of String)
                    For intCol As Integer = 0 To tblData.Columns.Count - 1
                        lstColumns.Add("[" & tblData.Columns(intCol).ColumnName & "]")
                        lstParameters.Add("@SQCol" & intCol)
                    Next
                    If objEvo IsNot Nothing Then
                        lstColumns.Add("[bitEvo]")
                        lstParameters.Add("@SQEvo")
                    End If
                    Dim strInsert As String = "INSERT INTO [" & strTable & "] (" & String.Join(",", lstColumns) & ") VALUES (" & String.Join(",", lstParameters) & ")"
                    For Each rowData As DataRow In tblData.Rows
                        Using cmdInsert As New SqlCommand(strInsert, cnCompany, sqlTran)
                            For intCol As Integer = 0 To tblData.Columns.Count - 1
                                cmdInsert.Parameters.AddWithValue("@SQCol" & intCol, StagingValue(rowData(intCol)))
                            Next
                            If objEvo IsNot Nothing Then cmdInsert.Parameters.AddWithValue("@SQEvo", objEvo)
                            cmdInsert.ExecuteNonQuery()
                        End Using
                        intRows += 1
                    Next
                Next
                sqlTran.Commit()
            End Using
        Finally
            Try
                If cnCompany.State <> ConnectionState.Closed Then cnCompany.Close()
            Catch
            End Try
        End Try
        Return intRows
    End Function

End Module
