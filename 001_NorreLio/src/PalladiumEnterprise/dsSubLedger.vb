Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the subsidiary ledger (arSubLedger): table tblSubLedger, one row
''' per entry with the fields the report binds (entry date, source, comment, asset number,
''' description, debits, credits and amount).
''' </summary>
Public Class dsSubLedger
    Inherits System.Data.DataSet

    Private ReadOnly _tblSubLedger As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsSubLedger"
        _tblSubLedger = New System.Data.DataTable("tblSubLedger")
        With _tblSubLedger.Columns
            .Add("EntryDate", GetType(Date))
            .Add("Source", GetType(String))
            .Add("Comment", GetType(String))
            .Add("Asset#", GetType(String))
            .Add("Description", GetType(String))
            .Add("Debits", GetType(Decimal))
            .Add("Credits", GetType(Decimal))
            .Add("Amount", GetType(Decimal))
        End With
        Me.Tables.Add(_tblSubLedger)
    End Sub

    Public ReadOnly Property tblSubLedger As System.Data.DataTable
        Get
            Return _tblSubLedger
        End Get
    End Property
End Class
End Namespace
