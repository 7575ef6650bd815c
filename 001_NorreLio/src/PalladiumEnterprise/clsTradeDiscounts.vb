' Reads the discount matrix rows for one matrix type and date once, in the constructor. Later
' calls only scan the rows held in memory. ApplyDiscount reads the first row's flag.
' TradeDiscountAllowed finds the percentage for a subtotal from Include rows, and
' PartNumberIncluded checks Items rows for a part number.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports S = NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise

Class clTradeDiscounts : Inherits CollectionBase


    ''' <summary>
    ''' Loads every non-exception row of an active matrix type whose date range holds the
    ''' transaction date. The shared connection is opened if needed, and closed in Finally only
    ''' when it was opened here.
    ''' </summary>
    Public Sub New(ByVal MatrixType As String, ByVal TransactionDate As Date)

        ' Records whether this constructor opened the connection, so Finally closes only that case
        ' and leaves an already open connection as the caller had it.
        Dim OpenedHere As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                OpenedHere = True
            End If
            ' BETWEEN includes both ends, so a transaction on the start or finish date matches.
            ' ISNULL turns a missing part number into an empty string, so the String field never
            ' gets DBNull.
            Dim cmd As New SqlCommand("SELECT intType, " _
                                 & "decValueFrom, " _
                                 & "decValueTo, " _
                                 & "decDiscPerc, " _
                                 & "ISNULL(strPartNumber,''), bitApplyDisc " _
                                 & "FROM tblTradeDiscMatrix " _
                                 & "INNER JOIN tblTradeDiscMatrixTypes ON tblTradeDiscMatrix.strMatrixType = tblTradeDiscMatrixTypes.strMatrixType " _
                                 & "INNER JOIN tblTradeDiscMatrixTypesDT ON tblTradeDiscMatrixTypes.uidMatrixID = tblTradeDiscMatrixTypesDT.uidMatrixID " _
                                 & "WHERE tblTradeDiscMatrix.strMatrixType = @SQMatrixType " _
                                 & "AND tblTradeDiscMatrixTypes.bitInactive = 0 " _
                                 & "AND tblTradeDiscMatrixTypesDT.intType <> @SQTypeExcl " _
                                 & "AND (@SQTranDate BETWEEN tblTradeDiscMatrixTypes.dteStartDate AND tblTradeDiscMatrixTypes.dteFinishDate)", cn)
            cmd.Parameters.AddWithValue("@SQMatrixType", MatrixType)
            cmd.Parameters.AddWithValue("@SQTranDate", TransactionDate)
            cmd.Parameters.AddWithValue("@SQTypeExcl", S.mEntEnums.PL_MatrixTypes.Exceptions)
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    Dim MatObj As New clMatrixTypes
                    ' Columns are read by position, so these indexes must stay in step with the
                    ' order of the SELECT list.
                    MatObj.Type = dr(0)
                    MatObj.ValueFrom = dr(1)
                    MatObj.ValueTo = dr(2)
                    MatObj.DiscPerc = dr(3)
                    MatObj.PartNumber = dr(4)
                    MatObj.ApplyDisc = CBool(dr(5))
                    InnerList.Add(MatObj)
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ' Errors from closing are swallowed, so a cleanup failure cannot replace an exception
            ' already leaving the Try block.
            Try
                If OpenedHere AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the first loaded row. With no rows, Item(0) throws and the Catch turns that into
    ''' False.
    ''' </summary>
    Public Function ApplyDiscount() As Boolean
        Try
            Dim clMT As clMatrixTypes = CType(InnerList.Item(0), clMatrixTypes)
            Return clMT.ApplyDisc
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The first Include row whose band holds SubTotal, ends included, wins. With bands 0 to 999 at
    ''' 5 and 1000 to 4999 at 10, a subtotal of 1500 gives 10. A subtotal outside every band gives
    ''' 0.
    ''' </summary>
    Public Function TradeDiscountAllowed(ByVal SubTotal As Decimal) As Decimal
        For l = 0 To InnerList.Count - 1
            Dim clMT As clMatrixTypes = CType(InnerList.Item(l), clMatrixTypes)
            If clMT.Type = S.mEntEnums.PL_MatrixTypes.Include Then
                If SubTotal >= clMT.ValueFrom And SubTotal <= clMT.ValueTo Then Return clMT.DiscPerc
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' CompareMethod.Text makes the match case-insensitive, so "ab12" matches "AB12". Only Items
    ''' rows take part.
    ''' </summary>
    Public Function PartNumberIncluded(ByVal PartNumber As String) As Boolean
        For l = 0 To InnerList.Count - 1
            Dim clMT As clMatrixTypes = CType(InnerList.Item(l), clMatrixTypes)
            If clMT.Type = S.mEntEnums.PL_MatrixTypes.Items Then
                If StrComp(PartNumber, clMT.PartNumber, CompareMethod.Text) = 0 Then Return True
            End If
        Next
        Return False
    End Function

End Class


''' <summary>
''' Holds one matrix row as loaded by the clTradeDiscounts constructor. Its Type decides which
''' lookup reads it.
''' </summary>
Class clMatrixTypes

    ''' <summary>
    ''' Compared with the PL_MatrixTypes values Include and Items.
    ''' </summary>
    Friend Type As Integer
    Friend ValueFrom As Decimal
    Friend ValueTo As Decimal
    Friend DiscPerc As Decimal
    Friend PartNumber As String
    Friend ApplyDisc As String

End Class

End Namespace
