Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the expense codes list (arListExpCodes): tblExpense, each code with its
''' description, expense account and its description, and whether it is inactive.
''' </summary>
Public Class dsListExpCodes
    Inherits System.Data.DataSet

    Private ReadOnly _tblExpense As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListExpCodes"
        _tblExpense = New System.Data.DataTable("tblExpense")
        With _tblExpense.Columns
            .Add("PartCode", GetType(String))
            .Add("Description", GetType(String))
            .Add("ExpAcct", GetType(String))
            .Add("AcctDesc", GetType(String))
            .Add("Inactive", GetType(Boolean))
        End With
        Me.Tables.Add(_tblExpense)
    End Sub

    Public ReadOnly Property tblExpense As System.Data.DataTable
        Get
            Return _tblExpense
        End Get
    End Property
End Class
End Namespace
