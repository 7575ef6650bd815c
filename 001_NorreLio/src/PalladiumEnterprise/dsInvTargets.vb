Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the item sales targets (arInvTargets): table tblTargets, one row per item with its
''' annual and period targets, the period's sales and the variance.
''' </summary>
Public Class dsInvTargets
    Inherits System.Data.DataSet

    Private ReadOnly _tblTargets As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvTargets"
        _tblTargets = New System.Data.DataTable("tblTargets")
        _tblTargets.Columns.Add("Number", GetType(String))
        _tblTargets.Columns.Add("Description", GetType(String))
        _tblTargets.Columns.Add("AnnualTarget", GetType(Decimal))
        _tblTargets.Columns.Add("PeriodTarget", GetType(Decimal))
        _tblTargets.Columns.Add("PeriodSales", GetType(Decimal))
        _tblTargets.Columns.Add("Variance", GetType(Decimal))
        Me.Tables.Add(_tblTargets)
    End Sub

    Public ReadOnly Property tblTargets As System.Data.DataTable
        Get
            Return _tblTargets
        End Get
    End Property
End Class
End Namespace
