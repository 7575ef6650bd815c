''' <summary>
''' Data set of the balance sheet (arBalSheet) and the income statement (arIncome): one row per
''' account, summed across the chosen companies and filled by position: account number,
''' description, type, balance, class name and class number, and the income statement's section.
''' </summary>
Public Class dsBalSheet
    Inherits System.Data.DataSet

    Private ReadOnly _tblBalSheet As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBalSheet"
        _tblBalSheet = New System.Data.DataTable("tblBalSheet")
        With _tblBalSheet.Columns
            .Add("GLNumber", GetType(Integer))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("GroupSeq", GetType(Integer))
        End With
        Me.Tables.Add(_tblBalSheet)
    End Sub

    Public ReadOnly Property tblBalSheet As System.Data.DataTable
        Get
            Return _tblBalSheet
        End Get
    End Property
End Class
