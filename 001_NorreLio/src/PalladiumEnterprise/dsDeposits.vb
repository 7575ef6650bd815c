Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the deposit slip (arDeposits): table tblDeposits, one row per line of the slip as
''' frmDepositSlips fills it by index (group: accounts, cheques or cash; two descriptive columns; amount).
''' </summary>
Public Class dsDeposits
    Inherits System.Data.DataSet

    Private ReadOnly _tblDeposits As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsDeposits"
        _tblDeposits = New System.Data.DataTable("tblDeposits")
        _tblDeposits.Columns.Add("Type", GetType(String))
        _tblDeposits.Columns.Add("Column1", GetType(String))
        _tblDeposits.Columns.Add("Column2", GetType(String))
        _tblDeposits.Columns.Add("Amount", GetType(Decimal))
        Me.Tables.Add(_tblDeposits)
    End Sub

    Public ReadOnly Property tblDeposits As System.Data.DataTable
        Get
            Return _tblDeposits
        End Get
    End Property
End Class
End Namespace
