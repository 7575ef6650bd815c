Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the reconciliation reports (arVendorRecon): table tblRecon with the reconciling
''' items winVendorrecon's uFillData puts in by position (reason, date, reference, debit, credit).
''' </summary>
Public Class dsRecon
    Inherits System.Data.DataSet

    Private ReadOnly _tblRecon As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsRecon"
        _tblRecon = New System.Data.DataTable("tblRecon")
        _tblRecon.Columns.Add("Comment", GetType(String))
        _tblRecon.Columns.Add("Date", GetType(String))
        _tblRecon.Columns.Add("Source", GetType(String))
        _tblRecon.Columns.Add("Deposits", GetType(String))
        _tblRecon.Columns.Add("Withdrawls", GetType(String))
        Me.Tables.Add(_tblRecon)
    End Sub

    Public ReadOnly Property tblRecon As System.Data.DataTable
        Get
            Return _tblRecon
        End Get
    End Property
End Class
End Namespace
